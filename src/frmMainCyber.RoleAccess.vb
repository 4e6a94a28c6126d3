Option Compare Text
Imports System.data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop.Excel
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmMainCyber
    Inherits System.Windows.Forms.Form

    ' Set while the role denies code 028, so that a report code handled later keeps MenuItem2 off.
    Dim Deny028 As Boolean

    'User Role Access
    Private Sub OpenMenu3(ByVal TmpMenu As String, ByVal TmpValue As Integer)
        '0 no access
        '1 acces
        If TmpValue = 0 Then
            ' Codes arrive as three-digit strings with leading zeros. A code such as "27" without
            ' its padding matches no case and is ignored without error, as is any code not listed
            ' here. Only TmpValue 0 denies access; every other value, including negatives, grants
            ' it. Each call handles one code, so the final menu state depends on the order in
            ' which the caller sends codes.
            Select Case TmpMenu
                Case "027" 'Planning Line 
                    Me.MenuItem1.Enabled = False
                Case "028" 'Planning Item
                    Me.MenuItem2.Enabled = False
                    Deny028 = True
                Case "029" 'Total Planning
                    Me.MenuItem132.Enabled = False
                Case "030" 'Training Plan 
                    Me.MenuItem11.Enabled = False
                Case "031" 'Detail Training
                    Me.MenuItem15.Enabled = False
                Case "032" 'Evaluasi Plan
                    Me.MenuItem16.Enabled = False
                Case "033" 'Hitung Plan
                    Me.MenuItem17.Enabled = False
                Case "034" 'Hitung Real 
                    Me.MenuItem13.Enabled = False
                Case "035" 'BAK
                    ' MenuItem19 is set by both code 035 and code 060, so whichever of the two is
                    ' processed later decides its state.
                    Me.MenuItem19.Enabled = False
                Case "036" 'Upload Signature
                    Me.MenuItem3.Enabled = False
                Case "037" 'Upload DaftarHadir
                    Me.MenuItem117.Enabled = False
                Case "038" 'Input Bending Agenda
                    Me.MenuItem12.Enabled = False
                Case "039" 'Approve Bending Agenda
                    Me.MenuItem4.Enabled = False
                Case "040" 'Approve BAK 
                    Me.MenuItem128.Enabled = False
                Case "041" 'Approve Training Plan
                    Me.MenuItem129.Enabled = False
                Case "042" 'Competency
                    Me.MenuItem67.Enabled = False
                Case "043" 'Import Competency
                    Me.MenuItem68.Enabled = False
                Case "044" 'Master Competency
                    ' Codes 044, 045 and 046 all set MenuItem69, so the last of them processed
                    ' decides its state. For example, 044=1 followed by 046=0 leaves it disabled.
                    Me.MenuItem69.Enabled = False
                Case "045" 'Competency per Jabatan 
                    Me.MenuItem69.Enabled = False
                Case "046" 'Competency per Karyawan
                    Me.MenuItem69.Enabled = False
                Case "047" 'Komparasi CompGapReal
                    Me.MenuItem70.Enabled = False
                Case "048" 'Kurva Normal
                    Me.MenuItem5.Enabled = False
                Case "049" 'Bending Agenda
                    Me.MenuItem20.Enabled = False
                Case "050" 'Bending Agenda
                    Me.MenuItem92.Enabled = False
                Case "051" 'Rating Training
                    Me.MenuItem107.Enabled = False
                Case "052" 'Evaluasi Trainer
                    Me.MenuItem160.Enabled = False
                Case "053" 'Adjustment Agenda
                    Me.MenuItem72.Enabled = False
                Case "054" 'Adjustment
                    Me.MenuItem6.Enabled = False
                Case "055" 'ApproveCV
                    Me.MenuItem8.Enabled = False
                Case "056" 'Rekap Cuti Karyawan
                    Me.MenuItem74.Enabled = False
                Case "057" 'Absensi
                    Me.MenuItem33.Enabled = False
                Case "058" 'Execution OT
                    Me.MenuItem148.Enabled = False
                Case "059" 'Layar Eselon 2
                    Me.MenuItem10.Enabled = False
                Case "060" 'Evaluasi SkillFit
                    Me.MenuItem19.Enabled = False
                Case "061" 'Tes Psikologi 
                    Me.MenuItem21.Enabled = False
                Case "062" 'ApproveRotasiEselon2
                    Me.MenuItem22.Enabled = False
                Case "063" 'Training OutSource
                    Me.MenuItem144.Enabled = False
                Case "064" 'Training Organisasi
                    Me.MenuItem163.Enabled = False
                ' Codes 065 to 067 have no case in this branch, so denying them leaves the report
                ' menus as they were. Only granting them changes anything.
                Case "068" 'Input BAK Realisasi
                    Me.MenuItem125.Enabled = False
            End Select
        Else
            Select Case TmpMenu
                Case "027" 'Planning Line 
                    Me.MenuItem1.Enabled = True
                Case "028" 'Planning Item
                    Me.MenuItem2.Enabled = True
                    Deny028 = False
                Case "029" 'Total Planning
                    Me.MenuItem132.Enabled = True
                Case "030" 'Training Plan 
                    Me.MenuItem11.Enabled = True
                Case "031" 'Detail Training
                    Me.MenuItem15.Enabled = True
                Case "032" 'Evaluasi Plan
                    Me.MenuItem16.Enabled = True
                Case "033" 'Hitung Plan
                    Me.MenuItem17.Enabled = True
                Case "034" 'Hitung Real 
                    Me.MenuItem13.Enabled = True
                Case "035" 'BAK
                    Me.MenuItem19.Enabled = True
                Case "036" 'Upload Signature
                    Me.MenuItem3.Enabled = True
                Case "037" 'Upload DaftarHadir
                    Me.MenuItem117.Enabled = True
                Case "038" 'Input Bending Agenda
                    Me.MenuItem12.Enabled = True
                Case "039" 'Approve Bending Agenda
                    Me.MenuItem4.Enabled = True
                Case "040" 'Approve BAK 
                    Me.MenuItem128.Enabled = True
                Case "041" 'Approve Training Plan 
                    Me.MenuItem129.Enabled = True
                Case "042" 'Competency
                    Me.MenuItem67.Enabled = True
                Case "043" 'Import Competency
                    Me.MenuItem68.Enabled = True
                Case "044" 'Master Competency
                    Me.MenuItem69.Enabled = True
                Case "045" 'Competency per Jabatan 
                    Me.MenuItem69.Enabled = True
                Case "046" 'Competency per Karyawan
                    Me.MenuItem69.Enabled = True
                Case "047" 'Komparasi CompGapReal
                    Me.MenuItem70.Enabled = True
                Case "048" 'Kurva Normal
                    Me.MenuItem5.Enabled = True
                Case "049" 'Bending Agenda
                    Me.MenuItem20.Enabled = True
                Case "050" 'Bending Agenda
                    Me.MenuItem92.Enabled = True
                Case "051" 'Rating Training
                    Me.MenuItem107.Enabled = True
                Case "052" 'Evaluasi Trainer
                    Me.MenuItem160.Enabled = True
                Case "053" 'Adjustment Agenda
                    Me.MenuItem72.Enabled = True
                Case "054" 'Adjustment
                    Me.MenuItem6.Enabled = True
                Case "055" 'ApproveCV
                    Me.MenuItem8.Enabled = True
                Case "056" 'Rekap Cuti Karyawan
                    Me.MenuItem74.Enabled = True
                Case "057" 'Absensi
                    Me.MenuItem33.Enabled = True
                Case "058" 'Execution OT
                    Me.MenuItem148.Enabled = True
                Case "059" 'Layar Eselon 2
                    Me.MenuItem10.Enabled = True
                Case "060" 'Evaluasi SkillFit
                    Me.MenuItem19.Enabled = True
                Case "061" 'Tes Psikologi 
                    Me.MenuItem21.Enabled = True
                Case "062" 'ApproveRotasiEselon2
                    Me.MenuItem22.Enabled = True
                Case "063" 'Training OutSource
                    Me.MenuItem144.Enabled = True
                Case "064" 'Training Organisasi
                    Me.MenuItem163.Enabled = True
                ' CloseReport must run before the OpenMenu2 calls; in the reverse order it would
                ' switch the chosen reports back off. Because 065, 066 and 067 each start with
                ' CloseReport, a user granted more than one keeps only the group of the last one
                ' processed. For example, 065 then 066 leaves MenuItem35, 30, 87 and 152 disabled
                ' and MenuItem2, 42, 73 and 108 enabled.
                Case "065" 'Crystal Report
                    CloseReport()
                    ' MenuItem2 is also set by code 028 and is not switched off by CloseReport. A
                    ' grant of 065, 066 or 067 turns it on only while 028 is not denied.
                    If Not Deny028 Then OpenMenu2(Me.MenuItem2, 1) 'Crystal Report Planning Individu 
                    OpenMenu2(Me.MenuItem35, 1) 'Crystal Report Master Training
                    OpenMenu2(Me.MenuItem30, 1) 'Crystal Report Training Plan
                    OpenMenu2(Me.MenuItem87, 1) 'Crystal Report Detail Training
                    OpenMenu2(Me.MenuItem152, 1) 'Crystal Report BAK
                    OpenMenu2(Me.MenuItem108, 1) 'Crystal Report Training Organisasi
                Case "066" 'Crystal Report Planning From Approve Atasan
                    CloseReport()
                    If Not Deny028 Then OpenMenu2(Me.MenuItem2, 1) 'Crystal Report Planning Individu 
                    OpenMenu2(Me.MenuItem42, 1) 'Crystal Report Planning Individu Grouping Line
                    OpenMenu2(Me.MenuItem108, 1) 'Crystal Report Training Organisasi
                    OpenMenu2(Me.MenuItem73, 1) 'Crystal Report Bending Agenda
                Case "067" 'Crystal Report Planning From Approve Atasan
                    CloseReport()
                    If Not Deny028 Then OpenMenu2(Me.MenuItem2, 1) 'Crystal Report Planning Individu 
                    OpenMenu2(Me.MenuItem108, 1) 'Crystal Report Training Organisasi
                    OpenMenu2(Me.MenuItem45, 1) 'Crystal Report Planning Individu Line Sudah Approve Dan Input Lagi Pada Periode Berbeda 
                Case "068" 'Input BAK Realisasi
                    Me.MenuItem125.Enabled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Turns off every report menu listed here, so that a report code can then turn on only its own
    ''' subset. A report item left out of this list keeps whatever state earlier codes gave it. This
    ''' routine never enables anything, so calling it twice has the same effect as calling it once.
    ''' </summary>
    Private Sub CloseReport()
        Me.MenuItem171.Enabled = False 'Penilaian    
        Me.MenuItem24.Enabled = False 'Crystal Report Planning 2nd
        Me.MenuItem25.Enabled = False 'Crystal Report Price List
        Me.MenuItem127.Enabled = False 'Crystal Report Price List
        Me.MenuItem124.Enabled = False 'Crystal Report Competency
        Me.MenuItem130.Enabled = False 'Crystal Report Training Needs
        Me.MenuItem26.Enabled = False 'Crystal Report TotalEvaluasi
        Me.MenuItem27.Enabled = False 'Crystal Report Refleksi Rotasi
        Me.MenuItem51.Enabled = False 'Crystal Report Adjustment Jabatan 
        Me.MenuItem169.Enabled = False 'Crystal Report Adjustment Jabatan
        Me.MenuItem298.Enabled = False 'Crystal Report Adjustment Jabatan
        Me.MenuItem28.Enabled = False 'Crystal Report Pelamar
        Me.MenuItem131.Enabled = False 'Crystal Report Pelamar
        Me.MenuItem31.Enabled = False
        Me.MenuItem35.Enabled = False 'Crystal Report Master Training
        Me.MenuItem42.Enabled = False 'Crystal Report Planning Individu Grouping Line
        Me.MenuItem45.Enabled = False 'Crystal Report Planning Individu Line Sudah Approve Dan Input Lagi Pada Periode Berbeda
        Me.MenuItem73.Enabled = False 'Crystal Report Bending Agenda
        Me.MenuItem159.Enabled = False ' Crystal Report Bending Agenda Apprs
        Me.MenuItem113.Enabled = False 'Crystal Report Rekap Pengembangan Pegawai
        Me.MenuItem121.Enabled = False 'Crystal Report Rekap Pengembangan Pegawai
        Me.MenuItem81.Enabled = False 'Crystal Report JobDecription Pelamaran
        Me.MenuItem30.Enabled = False 'Crystal Report Training Plan
        Me.MenuItem147.Enabled = False 'Crystal Report TrainingPlanDetail
        Me.MenuItem146.Enabled = False 'Crystal Report RekapTrainingPlan
        Me.MenuItem87.Enabled = False 'Crystal Report Detail Training
        Me.MenuItem152.Enabled = False ' Crystal Report BAK
        Me.MenuItem108.Enabled = False ' Crystal Report Training Organisasi

    End Sub
    ''' <summary>
    ''' TmpMenu is declared As Object, so Enabled is resolved by late binding at run time. This
    ''' compiles only with Option Strict Off. Passing Nothing raises NullReferenceException, and
    ''' passing an object with no Enabled member raises MissingMemberException rather than failing
    ''' at compile time. The value rule matches OpenMenu3: 0 denies access and any other value
    ''' grants it.
    ''' </summary>
    Private Sub OpenMenu2(ByVal TmpMenu As Object, ByVal TmpValue As Integer)
        '0 no access
        '1 acces
        If TmpValue = 0 Then
            TmpMenu.Enabled = False
        Else
            TmpMenu.Enabled = True
        End If
    End Sub

End Class
