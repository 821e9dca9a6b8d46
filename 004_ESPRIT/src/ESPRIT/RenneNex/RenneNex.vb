' Opens the tech manager dialog modally for COM callers and keeps what it returns. Both
' OpenLorvalorTechManager overloads store the dialog's DBParams in params on OK, and GetParams
' hands that out. Only the DBParams overload attaches an OutputRetriever, so GetValueLength and
' GetValues report values only after that overload runs.
Imports System.Runtime.InteropServices

Namespace ESPRIT.RenneNex
  ''' <summary>
  ''' COM-creatable entry point. ClassInterfaceType.None means COM callers reach it only through
  ''' IRenneNex.
  ''' </summary>
  <ProgId("RenneNex"), _
    Guid("3FD411C6-EE2B-4ef1-80BD-A285E7D4ED02"), _
    ClassInterface(Runtime.InteropServices.ClassInterfaceType.None)> _
  Public Class RenneNex
    Implements IRenneNex

    ''' <summary>
    ''' Starts as an empty DBParams, so GetParams returns a non-null object before any dialog runs.
    ''' </summary>
    Private params As New DBParams
    Private outR As OutputRetriever

    Public Function LoadLorvalorTechManager(Optional ByVal oType As Managers.TechManagerEnums.OperationType = Managers.TechManagerEnums.OperationType.Create) As Boolean Implements IRenneNex.LoadLorvalorTechManager
      ' Shows the dialog and reports only whether it closed with OK, leaving params unchanged.
      Using frm As New TechManagerForm(oType)
        Dim dlg As Windows.Forms.DialogResult = frm.ShowDialog

        If dlg = Windows.Forms.DialogResult.OK Then
          Return True
        Else
          Return False
        End If
      End Using
    End Function

    Public Function OpenLorvalorTechManager(ByVal machName As String, _
                                              ByVal technologyFile As String, _
                                              ByVal height As Double, _
                                              ByVal NumberOfCuts As Integer, _
                                              ByVal power() As Double, _
                                              ByVal Feedrate() As Double, _
                                              ByVal offsets() As Double, _
                                              ByVal fileLocation As String, _
                                              ByVal fileName As String, _
                                              Optional ByVal oType As Managers.TechManagerEnums.OperationType = Managers.TechManagerEnums.OperationType.Create) As Boolean Implements IRenneNex.OpenLorvalorTechManager
      Using frm As New TechManagerForm(machName, technologyFile, height, NumberOfCuts, _
                                       power, Feedrate, offsets, fileLocation, fileName, _
                                       oType)
        Dim dlg As Windows.Forms.DialogResult = frm.ShowDialog

        If dlg = Windows.Forms.DialogResult.OK Then
          ' Replaces params with the form's DBParams, while Cancel keeps the previous one.
          params = frm.params
          Return True
        Else
          Return False
        End If
      End Using
    End Function

    Public Function OpenLorvalorTechManager(ByVal dbp As DBParams, _
                                              Optional ByVal oType As Managers.TechManagerEnums.OperationType = Managers.TechManagerEnums.OperationType.Create) As Boolean Implements IRenneNex.OpenLorvalorTechManager
      ' Stored before the dialog opens, so even on Cancel GetParams returns the object passed in.
      params = dbp
      Using frm As New TechManagerForm(dbp, oType)
        ' Created before ShowDialog so its handler is attached when the form raises ValueProvided.
        outR = New OutputRetriever(frm)
        Dim dlg As Windows.Forms.DialogResult = frm.ShowDialog

        If dlg = Windows.Forms.DialogResult.OK Then
          ' Reassigning the ByVal dbp affects only this call, so the caller reads the result
          ' through GetParams.
          dbp = frm.params
          Me.params = frm.params
          Return True
        Else
          Return False
        End If
      End Using
    End Function

    Public Function GetParams() As DBParams Implements IRenneNex.GetParams
      If params Is Nothing Then
        Return Nothing
      Else
        Return params
      End If
    End Function

    Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer Implements IRenneNex.GetValueLength
      Try
        ' Counts value lists, not flattened values, and a null outR or list array throws and is
        ' caught as 0.
        Return outR.OutputValues.Length
      Catch ex As Exception
        Return 0
      End Try
    End Function

    ''' <summary>
    ''' Returns 0 when no values have been provided: the DBParams overload was never used or its
    ''' dialog gave none.
    ''' </summary>
    Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double Implements IRenneNex.GetValues
      ' Indexes the flattened array, three slots per list: if GetValueLength returns 2, valid i
      ' runs from 0 to 5.
      If Not outR Is Nothing AndAlso Not outR.OutputItem Is Nothing Then
        Return outR.OutputItem(i)
      End If
      Return 0
    End Function

  End Class
End Namespace
