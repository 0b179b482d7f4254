Imports Microsoft.Reporting.WinForms
Public Class FrmPrintMZTC
    Private Sub FrmPrintMZTC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim db As Database = New Database
        Try
            Dim dvMZJBXX As DataView
            Dim prms(0) As ReportParameter
            ' Single quotes in the key are doubled so the value stays inside the SQL string
            ' literal.
            dvMZJBXX = db.RunSelectSQL("SELECT * FROM [mz_mztc] WHERE lsh='" & Replace(Database.strZYH, "'", "''") & "' AND zt='0'")
            ' If no row matches, no parameters are set here, but the report is still refreshed and
            ' displayed below.
            If dvMZJBXX.Count > 0 Then
                ' The one-slot array is reused, so each SetParameters call sends a single
                ' parameter. The first two values come from FrmMZTC's shared fields, not from the
                ' query row.
                prms(0) = New ReportParameter("yljgbh", FrmMZTC.strYLJGBM)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("yljgmc", FrmMZTC.strBT)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                ' Only row 0 is read, even when several rows match.
                prms(0) = New ReportParameter("xm", dvMZJBXX(0)("xm").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("sfzh", dvMZJBXX(0)("sfzh").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("grbh", dvMZJBXX(0)("grbh").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("jzrq", dvMZJBXX(0)("jzrq").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                ' Parameter names do not always match column names: bnje comes from bnbx, and bcfd
                ' from fdx.
                prms(0) = New ReportParameter("bnje", dvMZJBXX(0)("bnbx").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("bcfd", dvMZJBXX(0)("fdx").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("bcfy", dvMZJBXX(0)("bcfy").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("tcw", dvMZJBXX(0)("tcw").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("ylzf", dvMZJBXX(0)("ylzf").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("tcje", dvMZJBXX(0)("tcje").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("ybx", dvMZJBXX(0)("ybx").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("ybzlf", dvMZJBXX(0)("ybzlf").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("zlfbx", dvMZJBXX(0)("zlfbx").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("zfy", dvMZJBXX(0)("zfy").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("tcbx", dvMZJBXX(0)("tcbx").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
                prms(0) = New ReportParameter("zfze", dvMZJBXX(0)("zfze").ToString)
                Me.ReportViewer1.LocalReport.SetParameters(prms)
            End If
            Me.ReportViewer1.RefreshReport()
            Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' This runs whether the query or any parameter call threw or not.
            db.Close()
        End Try
    End Sub

End Class
