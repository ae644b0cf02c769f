' Gives a Visual FoxPro client two ways to get XML for a FoxPro record. SendNavXML passes
' tcSorszam and the data path to the library's generation form. GetNavXML instead reads the data
' itself over the VFPOLEDB provider. It first calls GetVFPInvoice to refill the shared DataSet
' with three tables, picks the operation from the first header row, and hands the DataSet to
' InvoiceData.CreateInvoiceXML. The DataTables and DataSet are fields reused across calls, so each
' call replaces the previous record's data.
Imports System.Data.OleDb
Imports System
Imports OnlineSzamla
Imports System.Runtime.InteropServices
Imports System.Data
Imports OlszComm.ComHelper
Imports System.Windows.Forms

''' <summary>
''' Visual FoxPro interfész funkciók.
''' </summary>
''' <remarks></remarks>
<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("97d16794-f4e9-4442-b4aa-f75fa5d88982")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OlszComm.IVFPInterface))> _
Public Class VFPInterface
    Implements OlszComm.IVFPInterface

    ''' <summary>
    ''' These constants repeat the Guid attributes of this class and of IVFPInterface.
    ''' </summary>
    Public Const ClassId As String = "97d16794-f4e9-4442-b4aa-f75fa5d88982"
    Public Const InterfaceId As String = "22f5f42b-3254-473e-a403-f037271425b2"
    Public Const EventsId As String = "b5523a41-6b09-4629-9c7f-170c8b1939d4"

    Dim _mirq As SzlaManageInvoiceRequest
    Dim _marq As SzlaManageAnnulmentRequest
    Dim dtSzamla As New DataTable
    Dim dtTetel As New DataTable
    Dim dtAfa As New DataTable
    ''' <summary>
    ''' Holds the three tables from GetVFPInvoice until CreateInvoiceXML reads them. It stays filled
    ''' after a call until the next one clears it.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Holds a three-element array until a client sets Connectstrings. The setter replaces the
    ''' whole array.
    ''' </summary>
    Dim _ConnectString() As String = {"0", "1", "2"}

    Public ReadOnly Property Version As String Implements IVFPInterface.Version
        Get
            Return "NAV 3.0"
        End Get
    End Property

    Public Property Connectstrings As String() Implements IVFPInterface.Connectstrings
        Get
            Return _ConnectString
        End Get
        Set(value As String())
            _ConnectString = value
        End Set
    End Property

    ''' <summary>
    ''' Performs the same library initialisation as Utils.InitParams: Initparams with no argument.
    ''' </summary>
    Public Sub InitUtils() Implements IVFPInterface.InitUtils
        OnlineSzamla.Utils.Initparams()
    End Sub

    ''' <summary>
    ''' Sets invoiceDefsPath to the application base directory, then blocks until the form closes
    ''' and disposes it. The dialog result is not read, so the function returns True whenever no
    ''' exception is thrown.
    ''' </summary>
    Function SendNavXML(tcSorszam As String, data_path As String) As Boolean Implements IVFPInterface.SendNavXML
        Dim fGN = New OnlineSzamla.frmGenXML(tcSorszam, data_path)
        fGN.invoiceDefsPath = System.AppDomain.CurrentDomain.BaseDirectory
        fGN.ShowDialog()
        fGN.Dispose()
        Return True
    End Function 'SendNavXML


    ''' <summary>
    ''' Needs GetVFPInvoice to return at least one header row, because Rows(0) throws
    ''' IndexOutOfRangeException when tcSorszam matches nothing.
    ''' </summary>
    Function GetNavXML(tcSorszam As String, datapath As String) As String Implements IVFPInterface.GetNavXML
        Dim id = New InvoiceData
        GetVFPInvoice(tcSorszam, datapath)
        Dim operation = ManageInvoiceOperationType.CREATE
        ' Only the first header row is examined. An mkod of 'SS' switches the operation from
        ' CREATE to STORNO.
        If ds.Tables(0).Rows(0)("mkod") = "SS" Then
            operation = ManageInvoiceOperationType.STORNO
        End If
        ' This test runs after the STORNO test, so it wins. An mkod of 'SS' with a cszlatit of
        ' 'Módosító számla' ends as MODIFY. ToUpper makes the match independent of case.
        If ds.Tables(0).Rows(0)("cszlatit").ToString.ToUpper.Contains("MÓDOSÍTÓ") Then
            operation = ManageInvoiceOperationType.MODIFY
        End If
        Dim currentDir$ = System.AppDomain.CurrentDomain.BaseDirectory
        ' The dictionary is loaded from the application base directory by plain string
        ' concatenation, before the XML is built.
        id.LoadInvoiceDictionary(currentDir + "foxpro_dict.xml")
        Return id.CreateInvoiceXML(ds, operation)
    End Function

    ''' <summary>
    ''' Runs three parameterised queries against the FoxPro tables at datapath. It rebuilds ds with
    ''' header, line and per-rate VAT summary tables. The connection is never opened explicitly,
    ''' because DataAdapter.Fill opens and closes it around each query.
    ''' </summary>
    Private Sub GetVFPInvoice(csorszam$, datapath$)
        Dim connection As New OleDb.OleDbConnection(
     "Provider=VFPOLEDB;Data Source=" & datapath$ & ";")
        ' Removing the tables from ds must come first, because re-adding a DataTable that already
        ' belongs to ds throws. Clear on each table then drops the previous rows.
        ds.Tables.Clear()
        dtSzamla.Clear()
        dtTetel.Clear()
        dtAfa.Clear()
        Dim SqlString As String = String.Empty
        SqlString = "select szamla.*, sajat.* , "
            ' Example: '12345678-1-23' gives cstaxpayerid 12345678, cstaxvatcode 1 and
            ' cstaxcountrycode 23, and the customer number gives its cv columns the same way.
            SqlString = SqlString & "left(csadoszam,8) AS cstaxpayerid, substr(csadoszam,10,1) AS cstaxvatcode, right(csadoszam,2) as cstaxcountrycode,"
            SqlString = SqlString & "left(cadoszam,8) AS cvtaxpayerid, substr(cadoszam,10,1) AS cvtaxvatcode, right(cadoszam,2) as cvtaxcountrycode, "
            ' These values are fixed on every row: 'HU' for both country codes and 'DOMESTIC' as
            ' the customer VAT status, whatever is stored.
            SqlString = SqlString & " 'HU' AS countrycode, 'HU' AS cscountrycode, 'DOMESTIC' as customervatstatus, "
            ' A cdeviza of 'Ft ', including its trailing space, is reported as HUF. Any other
            ' value passes through unchanged.
            SqlString = SqlString & " IIF(cdeviza='Ft ','HUF',cdeviza) as currencycode, "


            SqlString = SqlString & "  IIF(cdeviza='Ft ',szamla.osszeg, szamla.deviza) as invoicegrossamount, "
            SqlString = SqlString & "  szamla.osszeg AS invoicegrossamountHUF,  "
            SqlString = SqlString & "  aossz AS ftafa,  "


            ' Net is gross minus VAT. Example: a Ft row with osszeg 12700 and aossz 2700 gives a
            ' net of 10000 in both columns. A foreign row with deviza 127 and devizaafa 27 gives
            ' invoicenetamount 100, while the HUF net still comes from osszeg minus aossz.
            SqlString = SqlString & " IIF(cdeviza='Ft ',szamla.osszeg-szamla.aossz, szamla.deviza-szamla.devizaafa) as invoicenetamount, "
            SqlString = SqlString & " szamla.osszeg-szamla.aossz AS  invoicenetamountHUF, "
            SqlString = SqlString & " IIF(cdeviza='Ft ',szamla.aossz, szamla.devizaafa) as invoicevatamount, "
            SqlString = SqlString & " szamla.aossz as invoicevatamountHUF "

            ' szamla and sajat have no join condition, so every sajat row is paired with the
            ' selected szamla row. GetNavXML reads only the first resulting row.
            SqlString = SqlString & "from szamla, sajat "
            ' OLE DB binds ? placeholders by position, not by the name given to AddWithValue.
            SqlString = SqlString & "  where szamla.csorszam = ?"
        Dim command As New OleDb.OleDbCommand(SqlString, connection)
        command.Parameters.AddWithValue("csorszam", csorszam)
        Dim da = New OleDbDataAdapter(command)

        da.Fill(dtSzamla)


        ' tetelkulcs is the rate as a fraction rounded to two places, so a kulcs of 27 gives 0.27.
        ' linedescription keeps the first 250 characters. advanceindicator is true only for a
        ' ccikksz of 'ELŐLEG'. lineexpressionindicator is true on every line.
        SqlString = "select tetel.*, ROUND(afakulcs.kulcs/100,2) AS tetelkulcs, left(mtetelnev,250) as linedescription, "
        SqlString = SqlString & " nmenny as mennyiseg, cegyseg as egyseg,"
        SqlString = SqlString & " nertek as lineNetAmountHUF,"
        SqlString = SqlString & " nafaertek as lineVatAmountHUF,"
        SqlString = SqlString & " nfizet as lineGrossAmountNormalHUF,"
        SqlString = SqlString & "IIF(ccikksz='ELŐLEG', .T., .F.) as advanceindicator,"
        SqlString = SqlString & ".T. AS lineexpressionindicator, nav_unit.navenum AS unitofmeasure "
        ' The left joins keep lines that have no matching rate, unit or nav_unit row. Their joined
        ' columns, such as unitofmeasure, come back null.
        SqlString = SqlString & "FROM tetel LEFT OUTER JOIN "
        SqlString = SqlString & "[afakulcs] ON tetel.nafa = afakulcs.id "
        SqlString = SqlString & "left outer join egyseg on egyseg.egyseg = tetel.cegyseg "
        SqlString = SqlString & "left join nav_unit on egyseg.nav_ertek = nav_unit.ertek "
        SqlString = SqlString & "  where tetel.csorszam = ?"

        ' The same adapter and connection are reused, but each new SelectCommand needs its own
        ' parameter added.
        da.SelectCommand = New OleDb.OleDbCommand(SqlString, connection)
        da.SelectCommand.Parameters.AddWithValue("csorszam", csorszam)
        da.Fill(dtTetel)

        'hozzáadás a 6-7-hez
        For Each dr As DataRow In dtTetel.Rows
            ' This remap runs after the query, so tetelkulcs was already computed from the stored
            ' nafa. The summary below also groups on stored values, so only this column changes.
            ' Order matters: a 7 becomes 6 after that row's 6 test has run, so it stays 6, while
            ' an original 6 becomes 3. CInt throws if nafa is null.
            If CInt(dr("nafa")) = 6 Then dr("nafa") = 3 'ha 6 %...
            If CInt(dr("nafa")) = 7 Then dr("nafa") = 6 'kiterjesztés a 3-ról 6-ra lett cserélve...
        Next


        ' Produces one row per navid, rate and name, holding summed net, VAT and gross. Here nafa
        ' carries navid, not the tetel column. Example: net lines of 1000 and 500 at the same rate
        ' give one row with afaalap 1500, repeated in vatratenetamounthuf.
        SqlString = "SELECT tetel.csorszam, afakulcs.navid as nafa, SUM(tetel.nertek) AS afaalap, SUM(tetel.nafaertek) AS afaertek, SUM(tetel.nfizet) AS nfizet, "
        SqlString = SqlString & " SUM(tetel.nertek) AS vatratenetamounthuf, "
        SqlString = SqlString & " SUM(tetel.nafaertek) AS vatratevatamounthuf, "
        SqlString = SqlString & " ROUND(afakulcs.kulcs/100,2) AS kulcs, afakulcs.megnevezes "
        SqlString = SqlString & "FROM tetel LEFT OUTER JOIN "
        SqlString = SqlString & "[afakulcs] ON tetel.nafa = afakulcs.id "
        SqlString = SqlString & "  where tetel.csorszam = ?"
        SqlString = SqlString & " GROUP BY tetel.csorszam, afakulcs.navid, afakulcs. kulcs, afakulcs.megnevezes "

        da.SelectCommand = New OleDb.OleDbCommand(SqlString, connection)
        da.SelectCommand.Parameters.AddWithValue("csorszam", csorszam)
        da.Fill(dtAfa)

        ' The adding order fixes the indexes: Tables(0) header, Tables(1) lines and Tables(2) VAT
        ' summary. GetNavXML reads Tables(0) by index.
        ds.Tables.Add(dtSzamla)
        ds.Tables.Add(dtTetel)
        ds.Tables.Add(dtAfa)
    End Sub
End Class
