Imports Microsoft.Reporting.WinForms
''' <summary>
''' Shows the pooling settlement slip for the patient whose serial number is in Database.strZYH.
''' </summary>
Public Class FrmPrintMZTC
    Private Sub FrmPrintMZTC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim db As Database = New Database
        Try
            Dim dvMZJBXX As DataView = New DataView
            Dim prm As ReportParameter
            ' One-element array reused, so each SetParameters call sets exactly one parameter;
            ' names must match the report's parameters.
            Dim prms(0) As ReportParameter
            ' Single quotes are doubled so the serial number stays inside the SQL string literal;
            ' only records with zt='0' are read.
            dvMZJBXX = db.RunSelectSQL("SELECT * FROM [mz_mztc] WHERE lsh='" & Replace(Database.strZYH, "'", "''") & "' AND zt='0'")
            ' With no matching row no parameters are set, yet the report is still refreshed and
            ' shown; with several rows only the first is used.
            If dvMZJBXX.Count > 0 Then
                prm = New ReportParameter("yljgbh", FrmMZTC.strYLJGBM)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("yljgmc", FrmMZTC.strBT)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("xm", dvMZJBXX(0)("xm").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("sfzh", dvMZJBXX(0)("sfzh").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("grbh", dvMZJBXX(0)("grbh").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("jzrq", dvMZJBXX(0)("jzrq").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                ' Report parameter names differ from column names here (bnje from bnbx, bcfd from
                ' fdx).
                prm = New ReportParameter("bnje", dvMZJBXX(0)("bnbx").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("bcfd", dvMZJBXX(0)("fdx").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("bcfy", dvMZJBXX(0)("bcfy").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("tcw", dvMZJBXX(0)("tcw").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("ylzf", dvMZJBXX(0)("ylzf").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("tcje", dvMZJBXX(0)("tcje").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("ybx", dvMZJBXX(0)("ybx").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("ybzlf", dvMZJBXX(0)("ybzlf").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("zlfbx", dvMZJBXX(0)("zlfbx").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("zfy", dvMZJBXX(0)("zfy").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("tcbx", dvMZJBXX(0)("tcbx").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prm = New ReportParameter("zfze", dvMZJBXX(0)("zfze").ToString)
                prms(0) = prm
                Me.ReportViewer1.LocalReport.SetParameters(prms)
            End If
            ' Refresh follows the parameter calls so the report renders with them.
            Me.ReportViewer1.RefreshReport()
            Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
        Catch ex As Exception
            ' Any failure, including a parameter unknown to the report, only shows its message;
            ' the form still opens.
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try
    End Sub

End Class
