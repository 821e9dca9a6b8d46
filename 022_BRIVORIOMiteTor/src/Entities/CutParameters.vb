' Holds the fields of one cut line as filled by GetCutParameters: most stay raw strings, while
' mOffset, mRy, mVmin, mVmax and mAMP are doubles and mVLT an integer.
Namespace Entities
Public Class CutParameters
    Public mMCBCode As String = ""
    Public mOn As String = ""
    Public mOff As String = ""
    Public mV As String = ""
    Public mIP As String = ""
    Public mMAO As String = ""
    Public mHRP As String = ""
    Public mSV As String = ""
    Public mSF As String = ""
    Public mOffset As Double = 0
    Public mC As String = ""
    Public mPIK As String = ""
    Public mCTRL As String = ""
    Public mWK As String = ""
    Public mWT As String = ""
    Public mWS As String = ""
    Public mWP As String = ""
    ''' <summary>
    ''' mPC and mSK are set to "0" when the source line uses the shorter layout.
    ''' </summary>
    Public mPC As String = ""
    Public mSK As String = ""
    Public mRy As Double = 0
    Public mVmin As Double = 0
    Public mVmax As Double = 0
    Public mVLT As Integer = 0
    Public mAMP As Double = 0
End Class
End Namespace
