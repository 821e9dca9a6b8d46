' Draws a small picture beside enum values in a property grid. The grid calls
' GetPaintValueSupported first and calls PaintValue only when it returns True, so each editor
' checks the property's declared type there. The feature editor maps the value through a Select
' Case to an icon resource name, then extracts and draws that icon. The technology editor asks
' TechnologyUtility for a COM picture, converts it to an Image and stretches it into the cell.
Imports System.Drawing
Imports BRIVORIO.KBMDAL.Utilities
Namespace PropertyGridSupport

    Public Class espFeatureTypeEnumEditor
        Inherits Drawing.Design.UITypeEditor


        Private service As System.Windows.Forms.Design.IWindowsFormsEditorService

        Public Sub New()

        End Sub

        Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean

            ' Painting is offered only for properties declared as espFeatureType; any other
            ' property type shows its text alone.
            If context.PropertyDescriptor.PropertyType.Equals(GetType(BRIVORIO.KBMDAL.Database.DataBaseConstants.espFeatureType)) Then
                Return True
            End If

            Return False

        End Function

        Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)

            Dim icon As System.Drawing.Icon = Nothing
            Dim iconstr As String = ""
            Dim rectangle As Rectangle

            ' The value is cast to Integer to compare with enum members; espFreeFormFeature reuses
            ' the FeatureSet icon.
            Select Case CInt(e.Value)
                Case Database.DataBaseConstants.espFeatureType.espChainFeature
                    iconstr = "FeatureChain.ico"
                Case Database.DataBaseConstants.espFeatureType.espPtopFeature
                    iconstr = "FeaturePtop.ico"
                Case Database.DataBaseConstants.espFeatureType.espFeatureSet
                    iconstr = "FeatureSet.ico"
                Case Database.DataBaseConstants.espFeatureType.espDraftConicFeature
                    iconstr = "FeatureDraft.ico"
                Case Database.DataBaseConstants.espFeatureType.espRuledFeature
                    iconstr = "FeatureRuled.ico"
                Case Database.DataBaseConstants.espFeatureType.espFreeFormFeature
                    iconstr = "FeatureSet.ico"
            End Select

            icon = ResourceUtilities.ExtractResourceIcon(iconstr)

            If Not icon Is Nothing Then
                Dim b As Rectangle = e.Bounds
                ' The rectangle starts 2 pixels right of the cell's left edge but keeps the full
                ' width and height; DrawIconUnstretched draws at the icon's own size within it.
                rectangle = New Rectangle(b.Left + 2, e.Bounds.Top, e.Bounds.Width, e.Bounds.Height)
                e.Graphics.DrawIconUnstretched(icon, rectangle)
                ' A fresh icon is extracted on every paint, so it is disposed as soon as it is
                ' drawn.
                icon.Dispose()
            End If

        End Sub

    End Class


    Public Class espTechnologyTypeEnumEditor
        Inherits Drawing.Design.UITypeEditor


        Private service As System.Windows.Forms.Design.IWindowsFormsEditorService

        Public Sub New()

        End Sub

        Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean

            ' Plain Integer properties are accepted as well as espTechnologyType, so an
            ' integer-typed property can also show a technology picture.
            If context.PropertyDescriptor.PropertyType.Equals(GetType(Integer)) OrElse context.PropertyDescriptor.PropertyType.Equals(GetType(EspritConstants.espTechnologyType)) Then
                Return True
            End If

            Return False

        End Function

        Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)

            Dim iconstr As String = ""
            Dim tu As New ValvaFen.TechnologyUtility

            Dim ipic As stdole.IPictureDisp = Nothing

            ' The value is cast to espTechnologyType before asking TechnologyUtility for its
            ' picture, and a new TechnologyUtility is created on each paint.
            ipic = tu.Icon(CType(e.Value, EspritConstants.espTechnologyType), False, 16)

            Dim img As System.Drawing.Image = Nothing

            ' The conversion runs only when a picture came back; DrawImage then scales the result
            ' to fill e.Bounds.
            If Not ipic Is Nothing Then img = IxriRia.Imaging.IpictureIcontoImage(ipic)

            If Not img Is Nothing Then
                e.Graphics.DrawImage(img, e.Bounds)
                img.Dispose()
            End If

            tu = Nothing

        End Sub

    End Class

End Namespace
