Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The SQL Server stand-in with the mz_mztc schema, and Database.sConn pointing at it.
Public Class SqlStandIn
    Inherits StandIn

    Public Sub New()
        MyBase.New("SqlServer.exe", Function(port) port & " " & Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".db") & " " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "mz_mztc.sql"))
        Database.sConn = "Data Source=127.0.0.1," & Port & ";User ID=sa;Password=sa"
    End Sub
End Class

Public Class SlipTests
    Implements IClassFixture(Of SqlStandIn)

    ''' <summary>
    ''' The fixture argument is unused, but asking for it makes xUnit start the server and set sConn
    ''' first. xUnit builds a new instance for each test, so these shared fields are reset even
    ''' after the startup test overwrites them from the settings.
    ''' </summary>
    Public Sub New(ByVal server As SqlStandIn)
        FrmMZTC.strYLJGBM = "H0002"
        FrmMZTC.strBT = "测试医院"
    End Sub

    Private Shared Sub Insert(ByVal values As String)
        Dim db = New Database()
        ' The values are pasted into the SQL as they are, so callers must double any quote in
        ' their literals, as in 'O''1'.
        db.RunDelOrInsSQL("INSERT INTO mz_mztc VALUES (" & values & ")")
        db.Close()
    End Sub

    ' The slip's labels by report textbox name.
    Private Shared Function Labels(ByVal slip As FrmPrintMZTC) As Dictionary(Of String, String)
        ' Relies on the viewer laying out one control per report textbox, named after it.
        ' ToDictionary throws if two share a name.
        Return slip.ReportViewer1.Controls.Cast(Of Control)().ToDictionary(Function(label) label.Name, Function(label) label.Text)
    End Function

    ''' <summary>
    ''' Database.strZYH is set before the form is created and shown, the same order the startup path
    ''' uses.
    ''' </summary>
    Private Shared Function Slip(ByVal serial As String) As Dictionary(Of String, String)
        Database.strZYH = serial
        Using form = New FrmPrintMZTC()
            form.Show()
            Return Labels(form)
        End Using
    End Function

    <Fact>
    Public Sub StartOpensTheSlipOfTheSerialNumberOnTheCommandLine()
        ' Eighteen values: serial, status '0', name, ID number, personal number, date, then twelve
        ' amounts, in the column order that the next test's mapping shows.
        Insert("'S1','0','孙八','1','2','3',1,2,3,4,5,6,7,8,9,10,11,12")
        Global.MzInterface.My.MySettings.Default("sConn") = Database.sConn
        ' Runs the program's own entry point with S1 as its only argument, on a separate thread
        ' that holds the program's message loop.
        Dim program = New Thread(Sub() GetType(FrmPrintMZTC).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {"S1"}}))
        program.Start()
        Dim form As FrmPrintMZTC = Nothing
        ' Polls for up to 300 × 100 ms = 30 s until the form exists and is visible.
        For i = 1 To 300
            Thread.Sleep(100)
            form = Application.OpenForms.OfType(Of FrmPrintMZTC)().FirstOrDefault()
            If form IsNot Nothing AndAlso form.Visible Then Exit For
        Next
        ' The form belongs to the program's thread, so its labels and title are read through
        ' Invoke.
        Dim shown = CType(form.Invoke(Function() Labels(form)), Dictionary(Of String, String))
        Dim title = CStr(form.Invoke(Function() form.Text))
        form.Invoke(Sub() form.Close())
        ' Closing the main form ends the application loop, so the entry point is expected to
        ' return within 10 s.
        Assert.True(program.Join(10000))
        Assert.Equal("打印门诊统筹结算单", title)
        Assert.Equal("姓名：孙八", shown("xm"))
        ' H0001 comes from the settings, not the H0002 set by the constructor, which shows that
        ' startup overwrote the shared fields.
        Assert.Equal("医疗机构编号：H0001", shown("yljgbh"))
        Assert.Equal("示例医院门诊统筹结算单", shown("yljgmc"))
    End Sub

    <Fact>
    Public Sub SlipShowsTheRowOfTheSerialNumberAndTheInstitution()
        Insert("'O''1','0','王五','110101199001011234','G9','2026-12-01',1.5,2000,300.25,4,5,6,7,8,9,10,11,12.5")
        ' With a pool of one connection, another opens only if the slip hands its own back.
        Dim saved = Database.sConn
        Database.sConn = saved & ";Max Pool Size=1;Connect Timeout=2"
        Dim shown As Dictionary(Of String, String)
        Try
            shown = Slip("O'1")
            ' A two-second connect timeout makes a connection the slip failed to return show up
            ' quickly as a SqlException here.
            Assert.Equal(1, New Database().RunSelectSQL("SELECT 1").Count)
        Finally
            Database.sConn = saved
        End Try
        Assert.Equal("测试医院门诊统筹结算单", shown("yljgmc"))
        Dim expected = New Dictionary(Of String, String) From {
            {"yljgbh", "H0002"}, {"xm", "王五"}, {"sfzh", "110101199001011234"}, {"grbh", "G9"}, {"jzrq", "2026-12-01"},
            {"bnje", "1.5"}, {"bcfd", "2000"}, {"bcfy", "300.25"}, {"tcw", "4"}, {"ylzf", "5"}, {"tcje", "6"},
            {"ybx", "7"}, {"ybzlf", "8"}, {"zlfbx", "9"}, {"zfy", "10"}, {"tcbx", "11"}, {"zfze", "12.5"}}
        For Each field In expected
            ' Each label puts a caption before a full-width colon, so only the ending is compared.
            Assert.EndsWith("：" & field.Value, shown(field.Key))
        Next
    End Sub

    <Fact>
    Public Sub SlipStaysBlankWithoutARowWhoseStatusIsZero()
        ' Status '1' does not count. The loop checks that this row and a serial with no row at all
        ' both give the same empty slip, including a title without the institution name.
        Insert("'B1','1','周九','1','2','3',1,2,3,4,5,6,7,8,9,10,11,12")
        For Each serial In {"B1", "NONE"}
            Dim shown = Slip(serial)
            Assert.Equal("门诊统筹结算单", shown("yljgmc"))
            Assert.Equal("医疗机构编号：", shown("yljgbh"))
            Assert.Equal("姓名：", shown("xm"))
        Next
    End Sub

    <Fact>
    Public Sub DatabaseRunsStatementsAndPassesOnTheirFailures()
        Dim db = New Database()
        db.RunDelOrInsSQL("INSERT INTO mz_mztc (lsh, xm) VALUES ('D1', '赵六')")
        db.RunDelOrInsSQL("UPDATE mz_mztc SET xm = '钱七' WHERE lsh = 'D1'")
        ' The insert gave no status, yet the row is found with zt = '0', so the test relies on the
        ' schema filling it with that value.
        Assert.Equal("钱七", db.RunSelectSQL("SELECT xm FROM mz_mztc WHERE lsh = 'D1' AND zt = '0'")(0)("xm"))
        db.RunDelOrInsSQL("DELETE FROM mz_mztc WHERE lsh = 'D1'")
        Assert.Equal(0, db.RunSelectSQL("SELECT xm FROM mz_mztc WHERE lsh = 'D1'").Count)
        ' A statement that returns no result set leaves no table to return.
        Assert.Throws(Of IndexOutOfRangeException)(Function() db.RunSelectSQL("DELETE FROM mz_mztc WHERE lsh = 'D1'"))
        ' The SQLite error text reaches the caller inside a SqlException.
        Assert.Contains("no such table", Assert.Throws(Of SqlException)(Sub() db.RunDelOrInsSQL("DELETE FROM mz_none")).Message)
        ' sConn is read only when an instance connects.
        Dim saved = Database.sConn
        Database.sConn = "Data Source=127.0.0.1,1;Connect Timeout=2"
        Try
            ' The existing instance keeps its open connection and ignores the new sConn, while a
            ' new instance must connect and fails against port 1.
            Assert.Equal(0, db.RunSelectSQL("SELECT xm FROM mz_mztc WHERE lsh = 'D1'").Count)
            Assert.Throws(Of SqlException)(Function() New Database().RunSelectSQL("SELECT 1"))
        Finally
            Database.sConn = saved
        End Try
        db.Close()
        ' A closed instance connects again.
        db.RunDelOrInsSQL("DELETE FROM mz_mztc WHERE lsh = 'D1'")
        db.Close()
    End Sub
End Class
