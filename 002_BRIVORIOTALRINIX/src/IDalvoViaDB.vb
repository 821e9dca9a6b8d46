Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums
    ''' <summary>
    ''' Interface que debe implementar todas las BBDD dentro de DalvoVia
    ''' </summary>
    ''' <remarks></remarks>
<System.Runtime.InteropServices.Guid("8B6C9881-46A9-47ec-A381-607FE06246A3")> _
<System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsDual)> _
Public Interface IDalvoViaDB

#Region "Carga de BBDD"

        ''' <summary>
        ''' Funcion que carga la base de datos expert system
        ''' </summary>
        ''' <param name="en">Tipo de unidades: Metric/Inch</param>
        ''' <returns>Retorna si la carga se ha realizado correctamente o no</returns>
        ''' <remarks></remarks>
        <System.Runtime.InteropServices.DispId(1)> _
        Function LoadExpertSystem(Optional ByVal en As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.Unit = BRIVORIO.TALRINIX.Managers.DalvoViaEnums.Unit.Inch) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VariantBool)> Boolean

        ''' <summary>
        ''' Funcion que refresca la base de datos expert system
        ''' </summary>
        ''' <returns>Retorna si la carga se ha realizado correctamente o no</returns>
        ''' <remarks></remarks>
        <System.Runtime.InteropServices.DispId(2)> _
        Function RefreshExpertSystem() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VariantBool)> Boolean

        ''' <summary>
        ''' The second argument is marshalled as an unsigned 32-bit value, so a negative Integer
        ''' reaches COM as a large unsigned number. The result is marshalled as an 8-byte double.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(3)> _
        Function GetValues(ByVal iIndex As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U4)> ByVal i As Integer) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.R8)> Double

        ''' <summary>
        ''' This overload shares its name with the DispId 7 member. COM callers tell them apart only
        ''' by DispId, so neither id may change. When omitted, units default to Inch and the
        ''' database to DalvoViaDefaultDatabase. dbp1 to dbp3 are In/Out and may be left as
        ''' Nothing.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(4)> _
        Function LoadExpertTracking(ByVal LoadType As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.ExpertSystemLoadType, ByVal CutType As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.ExpertSystemCutType,
                                 Optional ByVal en As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.Unit = Managers.DalvoViaEnums.Unit.Inch,
                                 Optional ByVal dType As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.DatabaseType = Managers.DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase,
                                 <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Out()> Optional ByVal dbp1 As DBParams = Nothing,
                                 <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Out()> Optional ByVal dbp2 As DBParams = Nothing,
                                 <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Out()> Optional ByVal dbp3 As DBParams = Nothing) As Boolean

#End Region

        ''' <summary>
        ''' The length is returned to COM as an unsigned 32-bit value.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(5)> _
        Function GetValueLength(ByVal iIndex As Integer) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U4)> Integer


        ''' <summary>
        ''' The index is marshalled as unsigned 32-bit, so negative values do not reach COM as
        ''' negatives.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(6)> _
        Function GetParams(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U4)> ByVal i As Integer) As DBParams


        ''' <summary>
        ''' Cargar la base de datos de tracking
        ''' </summary>
        ''' <param name="dbp1">Parametros para realizar la carga del tracking</param>
        ''' <param name="dbp2">Parametros para realizar la carga del tracking</param>
        ''' <param name="dbp3">Parametros para realizar la carga del tracking</param>
        ''' <returns>Retorna si la carga se ha realizado correctamente o no</returns>
        ''' <remarks></remarks>
        <System.Runtime.InteropServices.DispId(7)> _
        Function LoadExpertTracking(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Out()> ByVal dbp1 As DBParams, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Out()> ByVal dbp2 As DBParams,
                                    <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Out()> ByVal dbp3 As DBParams) As Boolean

    End Interface
