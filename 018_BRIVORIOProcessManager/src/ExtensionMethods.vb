Module ExtensionMethods
    <System.Runtime.CompilerServices.Extension()> Public Function EncodeXml(ByVal s As String) As String
        Dim temp As String
        temp = s

        If Not String.IsNullOrEmpty(temp) Then
            ' "&" must be replaced first. Otherwise the "&" in the entities added below would be
            ' escaped again, and "<" would become "&amp;lt;".
            temp = temp.Replace("&", "&amp;")
            temp = temp.Replace("<", "&lt;")
            temp = temp.Replace(">", "&gt;")
            temp = temp.Replace("""", "&quot;")
            temp = temp.Replace("'", "&apos;")
        End If

        Return temp
    End Function


    <System.Runtime.CompilerServices.Extension()> Public Function DecodeXml(ByVal s As String) As String
        Dim temp As String
        temp = s

        If Not String.IsNullOrEmpty(temp) Then
            temp = temp.Replace("&apos;", "'")
            temp = temp.Replace("&quot;", """")
            temp = temp.Replace("&gt;", ">")
            temp = temp.Replace("&lt;", "<")
            ' "&amp;" goes last so that "&amp;lt;" decodes to "&lt;", not "<".
            temp = temp.Replace("&amp;", "&")
        End If

        Return temp
    End Function

End Module
