Namespace Data
''' <summary>
''' The fixed Guid and ProgId are what COM clients bind to, so changing either breaks them.
''' ClassInterfaceType.None exposes the members only through ICut.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None)> _
<Runtime.InteropServices.Guid("D6E85E4F-418D-4393-8326-30EF305D52A7")> _
<Runtime.InteropServices.ProgId("MiteTor.CutEntity")> _
Public Class CutEntity
    Implements BRIVORIO.ICut
    ''' <summary>
    ''' The fields are Friend, so code in the same assembly can read and set them, while COM clients
    ''' reach them only through the read-only ICut properties below. Each field holds one grid
    ''' column of the same name, and an Integer field starts at 0 until a constructor sets it.
    ''' </summary>
    Friend mOn As Integer
    Friend mOff As Integer
    Friend mIP As Integer
    Friend mHRP As Integer
    Friend mMAO As Integer
    ''' <summary>
    ''' mSV and mV are the only Doubles filled from the grid, and they are parsed from text rather
    ''' than converted implicitly like the Integer fields.
    ''' </summary>
    Friend mSV As Double
    Friend mV As Double
    Friend mSF As Integer
    Friend mC As Integer
    Friend mPIK As Integer
    Friend mCTRL As Integer
    Friend mWK As Integer
    Friend mWT As Integer
    Friend mWS As Integer
    Friend mWP As Integer
    Friend mPC As Integer
    Friend mSK As Integer
    ''' <summary>
    ''' Only the second constructor sets this, so the other two leave Offset at 0.
    ''' </summary>
    Friend mOffset As Double = 0

    ''' <summary>
    ''' Each property returns its backing field unchanged. The Implements clause binds it to the
    ''' ICut member, so COM sees the interface name whatever this property is called.
    ''' </summary>
    ReadOnly Property cdON() As Integer Implements BRIVORIO.ICut.cdON
        Get
            Return Me.mOn
        End Get
    End Property
    ReadOnly Property cdOFF() As Integer Implements BRIVORIO.ICut.cdOFF
        Get
            Return Me.mOff
        End Get
    End Property

    ReadOnly Property cdIP() As Integer Implements BRIVORIO.ICut.cdIP
        Get
            Return Me.mIP
        End Get
    End Property

    ReadOnly Property cdHRP() As Integer Implements BRIVORIO.ICut.cdHRP
        Get
            Return Me.mHRP
        End Get
    End Property
    ReadOnly Property cdMAO() As Integer Implements BRIVORIO.ICut.cdMAO
        Get
            Return Me.mMAO
        End Get
    End Property

    ''' <summary>
    ''' cdSV and cdV return Doubles, unlike the Integer properties around them.
    ''' </summary>
    ReadOnly Property cdSV() As Double Implements BRIVORIO.ICut.cdSV
        Get
            Return Me.mSV
        End Get
    End Property

    ReadOnly Property cdV() As Double Implements BRIVORIO.ICut.cdV
        Get
            Return Me.mV
        End Get
    End Property

    ReadOnly Property cdSF() As Integer Implements BRIVORIO.ICut.cdSF
        Get
            Return Me.mSF
        End Get
    End Property
    ReadOnly Property cdC() As Integer Implements BRIVORIO.ICut.cdC
        Get
            Return Me.mC
        End Get
    End Property
    ReadOnly Property cdPIK() As Integer Implements BRIVORIO.ICut.cdPIK
        Get
            Return Me.mPIK
        End Get
    End Property
    ReadOnly Property cdCTRL() As Integer Implements BRIVORIO.ICut.cdCTRL
        Get
            Return Me.mCTRL
        End Get
    End Property

    ReadOnly Property cdWK() As Integer Implements BRIVORIO.ICut.cdWK
        Get
            Return Me.mWK
        End Get
    End Property

    ReadOnly Property cdWT() As Integer Implements BRIVORIO.ICut.cdWT
        Get
            Return Me.mWT
        End Get
    End Property
    ReadOnly Property cdWS() As Integer Implements BRIVORIO.ICut.cdWS
        Get
            Return Me.mWS
        End Get
    End Property
    ReadOnly Property cdWP() As Integer Implements BRIVORIO.ICut.cdWP
        Get
            Return Me.mWP
        End Get
    End Property

    ReadOnly Property cdPC() As Integer Implements BRIVORIO.ICut.cdPC
        Get
            Return Me.mPC
        End Get
    End Property
    ReadOnly Property cdSK() As Integer Implements BRIVORIO.ICut.cdSK
        Get
            Return Me.mSK
        End Get
    End Property
    ''' <summary>
    ''' This returns the value passed to the second constructor, or 0 for objects built by the other
    ''' two.
    ''' </summary>
    ReadOnly Property cdOFFSET() As Double Implements BRIVORIO.ICut.cdOFFSET
        Get
            Return Me.mOffset
        End Get
    End Property

    ''' <summary>
    ''' Cell values are converted implicitly to Integer, so a DBNull or non-numeric cell throws
    ''' InvalidCastException. A column name missing from the grid throws as well.
    ''' </summary>
    Friend Sub New(ByVal dgvr As DataGridViewRow)
        ' Cells are looked up by column name, not position, so reordering grid columns is harmless
        ' but renaming one breaks every constructor that reads it. If any read throws, the
        ' constructor fails and no object is returned.
        mOn = dgvr.Cells("ON").Value
        mOff = dgvr.Cells("OFF").Value
        mIP = dgvr.Cells("IP").Value
        mHRP = dgvr.Cells("HRP").Value
        mMAO = dgvr.Cells("MAO").Value
        ' SV and V are parsed with mGlobalRes.mCi, so their decimal separator follows that
        ' culture, not the grid display.
        mSV = Double.Parse(dgvr.Cells("SV").Value, mGlobalRes.mCi)
        mV = Double.Parse(dgvr.Cells("V").Value, mGlobalRes.mCi)
        ' Under implicit conversion, a fractional numeric cell is rounded to the nearest even
        ' Integer rather than truncated. For example, 2.5 becomes 2 and 3.5 becomes 4.
        mSF = dgvr.Cells("SF").Value
        mC = dgvr.Cells("C").Value
        mPIK = dgvr.Cells("PIK").Value
        mCTRL = dgvr.Cells("CTRL").Value
        mWK = dgvr.Cells("WK").Value
        mWT = dgvr.Cells("WT").Value
        mWS = dgvr.Cells("WS").Value
        mWP = dgvr.Cells("WP").Value
        mPC = dgvr.Cells("PC").Value
        mSK = dgvr.Cells("SK").Value
    End Sub

    ''' <summary>
    ''' Same reads as the constructor above plus the offset; keep both lists of columns in step.
    ''' </summary>
    Friend Sub New(ByVal dgvr As DataGridViewRow, ByVal offsetVal As Double)
        ' The column names and their target fields must match the first constructor exactly. A
        ' column added there but not here silently leaves its field 0 for objects built with an
        ' offset.
        mOn = dgvr.Cells("ON").Value
        mOff = dgvr.Cells("OFF").Value
        mIP = dgvr.Cells("IP").Value
        mHRP = dgvr.Cells("HRP").Value
        mMAO = dgvr.Cells("MAO").Value
        mSV = Double.Parse(dgvr.Cells("SV").Value, mGlobalRes.mCi)
        mV = Double.Parse(dgvr.Cells("V").Value, mGlobalRes.mCi)
        mSF = dgvr.Cells("SF").Value
        mC = dgvr.Cells("C").Value
        mPIK = dgvr.Cells("PIK").Value
        mCTRL = dgvr.Cells("CTRL").Value
        mWK = dgvr.Cells("WK").Value
        mWT = dgvr.Cells("WT").Value
        mWS = dgvr.Cells("WS").Value
        mWP = dgvr.Cells("WP").Value
        mPC = dgvr.Cells("PC").Value
        mSK = dgvr.Cells("SK").Value
        ' The offset comes from the caller, not from the grid, so the row needs no offset column.
        mOffset = offsetVal
    End Sub

    ''' <summary>
    ''' Arguments are positional in cdON..cdSK order, so swapping two Integers compiles silently.
    ''' Offset stays 0.
    ''' </summary>
    Friend Sub New(ByVal onVal As Integer, ByVal OffVal As Integer, ByVal IpVal As Integer, ByVal HrpVal As Integer, _
                ByVal MaoVal As Integer, ByVal SvVal As Double, ByVal Vval As Double, ByVal SfVal As Integer, ByVal CVal As Integer, ByVal PikVal As Integer, _
                ByVal CtrlVal As Integer, ByVal WkVal As Integer, ByVal WtVal As Integer, _
                ByVal WsVal As Integer, ByVal WpVal As Integer, ByVal PcVal As Integer, ByVal SkVal As Integer)

        ' The values are copied as given, with no parsing and no culture, so SvVal and VVal keep
        ' whatever precision the caller passes.
        mOn = onVal
        mOff = OffVal
        mIP = IpVal
        mHRP = HrpVal
        mMAO = MaoVal
        mSV = SvVal
        mV = Vval
        mSF = SfVal
        mC = CVal
        mPIK = PikVal
        mCTRL = CtrlVal
        mWK = WkVal
        mWT = WtVal
        mWS = WsVal
        mWP = WpVal
        mPC = PcVal
        mSK = SkVal
    End Sub

End Class
End Namespace

Namespace MiteTor.Data

''' <summary>
''' Hidden from COM, unlike CutEntity. ColumnWireID names the primary key column of every table, not
''' only Wire. ColumnRelKeyID names the parent key column.
''' </summary>
<Runtime.InteropServices.ComVisible(False)> _
Public Class DatabaseData
    ''' <summary>
    ''' Each of the three kinds of holder comes in a Local and a Global pair: DataSet, DataTable and
    ''' DataView. All six start as Nothing, and no constructor in these classes assigns them.
    ''' </summary>
    Friend LocalDv As DataView = Nothing
    Friend GlobalDv As DataView = Nothing
    ''' <summary>
    ''' These three Friend strings are set by each subclass constructor. ColumnDescription names the
    ''' column used as the display text for a row.
    ''' </summary>
    Friend ColumnDescription As String = ""
    Friend ColumnWireID As String = ""
    Friend ColumnRelKeyID As String = ""
    ''' <summary>
    ''' TableName is public alongside ItemName and ItemID. No constructor shown here sets ItemName
    ''' or ItemID, so they stay empty until assigned from outside.
    ''' </summary>
    Public TableName As String = ""
    Public ItemName As String = ""
    Public ItemID As String = ""
    Friend LocalDs As DataSet = Nothing
    Friend GlobalDs As DataSet = Nothing
    Friend LocalTable As DataTable = Nothing
    Friend GlobalTable As DataTable = Nothing
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class MachineData
    Inherits DatabaseData
    ''' <summary>
    ''' Like every subclass here, this sets only the column and table names and leaves the data
    ''' holders as Nothing.
    ''' </summary>
    Public Sub New()
        Me.ColumnDescription = "Description"
        Me.ColumnWireID = "Id"
        ' An empty parent key marks a root table with no parent.
        Me.ColumnRelKeyID = ""
        Me.TableName = "Machine"
    End Sub
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class MachiningFluidData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Description"
        ' This is a root table like Machine, and its empty ColumnRelKeyID is where the chain of
        ' parent keys begins.
        Me.ColumnWireID = "Id"
        Me.ColumnRelKeyID = ""
        Me.TableName = "MachiningFluid"
    End Sub
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class WireDiameterData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Description"
        ' The primary key column is "Id" in every table. Only ColumnRelKeyID changes from one
        ' level of the chain to the next.
        Me.ColumnWireID = "Id"
        ' The chain runs MachiningFluid, WireDiameter, Wire, Workpiece, Thickness, MachiningType,
        ' NozzlePosition, SurfaceFinish, Cuts. Each child keys to the one before it.
        Me.ColumnRelKeyID = "MachiningFluidId"
        Me.TableName = "WireDiameter"
    End Sub
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class WireData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Description"
        Me.ColumnWireID = "Id"
        ' The assignments are independent, so their order here, which differs from some siblings,
        ' has no effect.
        Me.TableName = "Wire"
        Me.ColumnRelKeyID = "WireDiameterId"
    End Sub
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class WorkPieceData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Description"
        Me.ColumnWireID = "Id"
        ' This key names the Wire table's parent column, which ties each workpiece to a wire.
        Me.ColumnRelKeyID = "WireID"
        Me.TableName = "Workpiece"
    End Sub
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class ThicknessData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Description"
        Me.ColumnWireID = "Id"
        ' Each ColumnRelKeyID is the parent table name plus "Id", except in Workpiece, which is
        ' spelled "WireID".
        Me.ColumnRelKeyID = "WorkpieceId"
        Me.TableName = "Thickness"
    End Sub
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class MachiningTypeData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Description"
        Me.ColumnWireID = "Id"
        Me.TableName = "MachiningType"
        ' MachiningType rows hang off Thickness, so a thickness must be chosen before its
        ' machining types can be matched.
        Me.ColumnRelKeyID = "ThicknessId"
    End Sub
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class NozzlePositionData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Description"
        Me.ColumnWireID = "Id"
        ' NozzlePosition keys to MachiningType, the level above it in the chain.
        Me.ColumnRelKeyID = "MachiningTypeId"
        Me.TableName = "NozzlePosition"
    End Sub
End Class

<Runtime.InteropServices.ComVisible(False)> _
Public Class SurfaceFinishData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Description"
        Me.ColumnWireID = "Id"
        ' SurfaceFinish is the last level before Cuts, keyed by NozzlePosition.
        Me.ColumnRelKeyID = "NozzlePositionId"
        Me.TableName = "SurfaceFinish"
    End Sub
End Class
<Runtime.InteropServices.ComVisible(False)> _
Public Class CutsData
    Inherits DatabaseData
    Public Sub New()
        ' Cuts are shown by CutNumber, since they have no Description column here.
        Me.ColumnDescription = "CutNumber"
        Me.ColumnWireID = "Id"
        ' Cuts is the deepest level of the chain. Its rows match by SurfaceFinishId, and no class
        ' here names Cuts as a parent.
        Me.ColumnRelKeyID = "SurfaceFinishId"
        Me.TableName = "Cuts"
    End Sub
End Class

''' <summary>
''' CutInfo pairs a caption with an integer value. It has plain auto-properties with no checks, so a
''' new instance holds Nothing and 0. Unlike the classes above, it has no ComVisible attribute.
''' </summary>
Public Class CutInfo
    Public Property Caption As String
    Public Property Value As Integer
End Class

End Namespace
