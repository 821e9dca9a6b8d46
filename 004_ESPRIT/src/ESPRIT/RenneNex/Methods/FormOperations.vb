' Animates a form's client height toward a target by stepping 10 pixels per timer tick, snapping
' the last step to the target and then stopping the timer.
Namespace ESPRIT.RenneNex.Methods
  Public Class FormOperations
    Private mFr As Form
    Private mOldSize As Size
    Private mNewSize As Size
    Private WithEvents tm As Timer

    Private mIndex As Integer = 0


    Public Sub New(ByVal fr As Form, ByVal oldSize As Size, ByVal newSize As Size, ByVal time As Integer)
      mFr = fr
      mOldSize = oldSize
      mNewSize = newSize
      Dim k = oldSize.Height - newSize.Height

      If k <> 0 Then
        tm = New Timer
        ' Spreads the time over one tick per pixel of height difference, with a floor of 1: old
        ' 400, new 300 and time 500 give 5 per tick.
        tm.Interval = Math.Max(1, CInt(Math.Round(time / Math.Abs(k))))
        AddHandler tm.Tick, AddressOf resizeWindow
      End If


    End Sub

    Public Sub StartRezise()
      If Not tm Is Nothing Then tm.Start()
    End Sub

    Private Sub resizeWindow(ByVal sender As Object, ByVal e As EventArgs)
      If Not mFr Is Nothing Then
        ' Steps start from the form's actual height, not oldSize, which only sets the interval,
        ' and the width jumps to the target on the first tick.
        If mFr.ClientSize.Height = mNewSize.Height Then
          tm.Stop()
        Else
          If mFr.ClientSize.Height - 10 > mNewSize.Height Then
            mFr.ClientSize = New Size(mNewSize.Width, mFr.ClientSize.Height - 10)
          ElseIf mFr.ClientSize.Height + 10 < mNewSize.Height Then
            mFr.ClientSize = New Size(mNewSize.Width, mFr.ClientSize.Height + 10)
          Else
            mFr.ClientSize = New Size(mNewSize.Width, mNewSize.Height)
          End If

        End If
      End If
    End Sub

  End Class
End Namespace
