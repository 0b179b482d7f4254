''' <summary>
''' The institution's code and name, printed on the pooling settlement slip; set at startup.
''' </summary>
Public Class FrmMZTC
    Public Shared strYLJGBM As String '医疗机构编码
    Public Shared strBT As String '标题（医疗机构名称）
End Class
