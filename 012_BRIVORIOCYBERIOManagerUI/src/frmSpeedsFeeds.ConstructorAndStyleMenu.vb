' Sets up the speeds-and-feeds form and handles picking a calculation style from a drop-down menu,
' keeping the choice on the form and in the settings.
Imports System.Threading
Imports ESPRIT.CYBERIOManagerBL
Imports BRIVORIO.KBMDAL
Imports ESPRIT.UI
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

    Private m_DisposeAfterThread As Boolean = False
    Private m_ClassesFiltered As Boolean = False
  Private m_InStandardChange As Boolean = False

  Friend Sub New()
    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()
    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    Me.KeyPreview = True
  End Sub


  ''' <summary>
  ''' Each menu item carries its CalculationStyleItem in Tag. The current style is set before
  ''' SetUnit_CalcStyle runs, and only then is its Id written to the settings.
  ''' </summary>
  Private Sub OpViewStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim ToolStripItem As System.Windows.Forms.ToolStripItem
    Dim item As CalculationStyleItem
    ToolStripItem = sender
    item = ToolStripItem.Tag
    m_CurrentCalcStyle = item
    Me.ToolStripDropDownButtonOpStyle.Text = item.Name
    SetUnit_CalcStyle()
    m_CYBERIOSettings.CalculationStyle = item.Id
  End Sub

End Class
