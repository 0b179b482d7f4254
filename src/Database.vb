Imports System.Data.SqlClient
''' <summary>
''' Each instance holds its own connection, but the Shared fields below are one copy for the whole
''' process, visible to every instance.
''' </summary>
Public Class Database
    Public Shared iZN As Integer = 1
    Public Shared strDialog As String '时间 
    Public Shared blnLANMEZO As Boolean = False '基码标记
    Private SqlConn As SqlConnection
    Public Shared sConn As String = ""
    Public Shared strDec As String '加密用密钥 
    Public Shared strYYBM As String '院区编码
    Public Shared strYYDJ As String '院区等级
    Public Shared strLSH As String '流水号
    Public Shared strUID As String
    Public Shared strZYH As String '住院号
    Public Shared StrDW As String '单位
    Public Shared strUser As String '操作员姓名
    Public Shared strUserID As String '操作员ID
    Public Shared dbLeft As Double '左边距
    Public Shared dbRight As Double '右边距
    Public Shared dbTop As Double '上边距
    Public Shared dbBottom As Double '下边距
    Public Shared dbWidth As Double '宽度
    Public Shared dbHeight As Double '高度
    Public Shared IngPaperWidth As Integer
    Public Shared IngPaperHeight As Integer
    '* 函数名称：Open
    '* 功能说明：打开数据库
    '*
    '* 参数：Nothing
    '* 返回：Nothing
    '*
    Public Sub Open()
        If SqlConn Is Nothing Then '如果连接未打开
            ' sConn is read only when this instance creates its connection, so later changes
            ' to it do not affect an open connection.
            SqlConn = New SqlConnection(sConn)

            SqlConn.Open()
        End If
    End Sub


    '* 函数名称：Close
    '* 功能说明：关闭数据库
    '*
    '* 参数：Nothing
    '* 返回：Nothing
    '*
    Public Sub Close()
        If Not SqlConn Is Nothing Then
            SqlConn.Close() 'Close the connection
            SqlConn = Nothing
        End If
    End Sub

    '* 函数名称：RunSelectSQL
    '* 功能说明：执行一个SELECT查询的SQL语句，并把结果集返回在DataView中
    '*
    '* 参数：Select SQL语句
    '* 返回：Select SQL语句的查询结果集
    '*
    Public Function RunSelectSQL(ByVal sSQLString As String) As DataView
        Dim SqlData As SqlDataAdapter
        Dim SqlDS As DataSet

        Open() 'Open the data connection

        SqlDS = New DataSet()

        'Create the data adapter and fill the data set
        SqlData = New SqlDataAdapter(sSQLString, SqlConn)
        ' A SELECT that matches no rows still yields an empty table, but a statement returning no
        ' result set leaves Tables(0) missing and the next line throws.
        SqlData.Fill(SqlDS)

        'Return the dataview
        RunSelectSQL = SqlDS.Tables(0).DefaultView

    End Function

    '* 函数名称：RunDelOrInsSQL
    '* 功能说明：执行一个DELETE或INSERT查询的SQL语句
    '*
    '* 参数：DELETE 或 INSERT SQL语句
    '* 返回：Nothing
    '*
    Public Sub RunDelOrInsSQL(ByVal sSQLString As String)

        Open() 'Open the connection

        'Create a command object
        Dim SqlComm As SqlCommand
        ' The affected-row count from ExecuteNonQuery is discarded.
        SqlComm = New SqlCommand(sSQLString, SqlConn)

        'Execute the command
        SqlComm.ExecuteNonQuery()


    End Sub
End Class
