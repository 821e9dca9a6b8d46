''' <summary>
''' Holds the host Esprit.Application for the add-in and creates help and user settings on first
''' use, restoring settings from the registry when created and saving them on Dispose. Commands
''' exposes ShowReportGenerator, which checks the report generator license and shows
''' FrmReportSelector modally, or a message when the license is not valid.
''' </summary>
Class AddInApplication
    Implements IDisposable

    Private m_App As Esprit.Application
    Private m_HTMLHelp As IxriRia.EspritHelp
    Private m_Settings As UserSettings


    Friend Sub New(ByRef espApp As Esprit.Application)
        m_App = espApp
    End Sub

    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property

    Friend ReadOnly Property ApplicationName() As String
        Get
            Return My.Resources.AppName
        End Get
    End Property

    Public ReadOnly Property HTMLHelp() As IxriRia.EspritHelp
        Get
            ' Created on first access with the fixed help file name and kept until Dispose.
            If m_HTMLHelp Is Nothing Then m_HTMLHelp = New IxriRia.EspritHelp("Esprit.chm")
            Return m_HTMLHelp
        End Get
    End Property
    Public ReadOnly Property Settings() As UserSettings
        Get
            ' Both statements after Then belong to the single-line If, so Restore runs only once,
            ' when the settings object is first built.
            If m_Settings Is Nothing Then m_Settings = New UserSettings() : m_Settings.Restore()
            Return m_Settings
        End Get
    End Property

#Region " IDisposable "

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' Settings are saved only if the Settings property was ever read; help is disposed and
            ' cleared and the application reference dropped, so nothing is held after the first
            ' Dispose.
            If Not m_Settings Is Nothing Then m_Settings.Save()
            If Not (m_HTMLHelp Is Nothing) Then m_HTMLHelp.Dispose() : m_HTMLHelp = Nothing
            If Not m_App Is Nothing Then
                m_App = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region
End Class

Public Class Commands
    Implements IDisposable

    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub ShowReportGenerator(ByVal App As Object)
        ' App arrives as Object and is cast to Esprit.Application; the selector opens only when
        ' OptionIsValid reports the report generator license.
        If CType(App, Esprit.Application).OptionIsValid(EspritConstants.esProductLicense.esPM_ReportGenerator) Then
            Dim Main As FrmReportSelector = New FrmReportSelector(CType(App, Esprit.Application))
            ' ShowDialog blocks until the selector closes, after which the form is disposed.
            Main.ShowDialog()
            Main.Dispose()

        Else
            MessageBox.Show("License is not valid for this option", My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#Region " IDisposable "

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Dispose of other state (managed objects).
            End If

            ' Dispose of your own state (unmanaged objects).
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region
End Class
