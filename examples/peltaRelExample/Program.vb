' Example for 006 peltaRel: opens the Standard list 1 (Fornitori) of the company database DEMOTDOC made by
' 004_TurboDocService/db/create-db.sh, first through ClsListNet.ShowList, then through the COM face
' ClsListCOM made by CreateObject, and prints what the user chose. Argument "multi" opens it in multi-select.
Module Program
    Sub Main(ByVal args As String())
        ' Only an exact, case-sensitive first argument "multi" turns on multi-select; no argument
        ' or any other text leaves it off.
        Dim bMulti As Boolean = args.Length > 0 AndAlso args(0) = "multi"

        Dim oList As New ListNet.ClsListNet
        Dim oConfig As ConfigList.ClsConfigList = NewConfig(bMulti)
        Dim oInfo As DBConnection.ClsDBConnection = NewConnection()
        Dim oExec As DBConnection.ClsDBConnection = NewConnection()
        Console.WriteLine("ClsListNet.ShowList: " & oList.ShowList(oConfig, oInfo, oExec).ToString())
        PrintResult(oList.ItemListResult, oList.ErrorNumber, oList.ErrorDescription)
        oList.DisconnectList(oInfo, oExec)

        ' The calls on oCom are late-bound, so they resolve at run time and need the ProgID to be
        ' registered for COM.
        Dim oCom As Object = CreateObject("peltaRel.ListCOM.ClsListCOM")
        ' The config and connections of the first pass were handed to DisconnectList, so this pass
        ' builds new ones.
        oConfig = NewConfig(bMulti)
        oInfo = NewConnection()
        oExec = NewConnection()
        ' The late-bound result is cast to the enum so that ToString prints the member name.
        Console.WriteLine("ClsListCOM.ShowList: " & CType(oCom.ShowList(oConfig, oInfo, oExec), ListCOM.ClsListCOM.DialogLisResult).ToString())
        PrintResult(oCom.ItemListResult, oCom.ErrorNumber, oCom.ErrorDescription)
        oCom.DisconnectList(oInfo, oExec)
    End Sub

    Private Function NewConnection() As DBConnection.ClsDBConnection
        Dim oCon As New DBConnection.ClsDBConnection
        oCon.ServerType = DBConnection.ClsDBConnection.TServer.SrvMsSQL
        oCon.ServerName = "localhost"
        oCon.PrimaryDatabase = "DEMOTDOC"
        oCon.Username = "sa"
        Return oCon
    End Function

    Private Function NewConfig(ByVal bMulti As Boolean) As ConfigList.ClsConfigList
        Dim oParam As New StrList.ClsList
        oParam.NumberList = 1
        oParam.LayoutID = 0
        oParam.OptionalReturnField = "1"
        Dim oConfig As New ConfigList.ClsConfigList
        oConfig.ListType = ConfigList.ClsConfigList.TypeList.Standard
        oConfig.Multiscelta = bMulti
        oConfig.ParamList = oParam
        Return oConfig
    End Function

    ''' <summary>
    ''' The rows are printed even after an error, and oResult must be a two-dimensional array rather
    ''' than Nothing, because its bounds are read.
    ''' </summary>
    Private Sub PrintResult(ByVal oResult As String(,), ByVal iErr As Integer, ByVal sErr As String)
        If iErr <> 0 Then Console.WriteLine("  errore " & iErr & ": " & sErr)
        For iRow As Integer = 0 To oResult.GetUpperBound(0)
            Dim sLine As String = ""
            For iCol As Integer = 0 To oResult.GetUpperBound(1)
                ' Cells are joined with " | ", so a row holding "7" and "Rossi" prints as "  7 |
                ' Rossi".
                sLine &= If(iCol > 0, " | ", "") & oResult(iRow, iCol)
            Next
            Console.WriteLine("  " & sLine)
        Next
    End Sub
End Module
