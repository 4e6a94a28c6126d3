Option Compare Text
Option Explicit On

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub GetPayType()
        '-- กำหนดให้ SQL List ข้อมูลที่ต้องการ
        ModulClass.sqlStr = "select * from PRt_datapay "
        '--
        Try
            ' Empty any earlier copy before reloading; before the first load the table is absent,
            ' so errors are ignored.
            ds.Tables("PRt_datapay").Clear()
        Catch
        End Try

        '--เรียกใช้ DataAdapter Get Dataset วิ่งเข้าไปที่ Database
        da.GetDataset(ds, ModulClass.sqlStr, "PRt_datapay")
    End Sub
End Class
