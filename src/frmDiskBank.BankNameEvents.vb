' Whenever a bank format is picked in the mccBankName multi-column combo, these handlers rebuild
' the export form around it. They key on the selected row's Column1 code (such as 002 or 014) and
' Column4 format text, and also on the ChkCust field. CloseUp toggles visibility, enabling,
' captions and positions of many controls, and loads company details from the database for some
' codes. ValueChanged sets BankID, shows bank-specific group boxes, loads the format data when
' BankID is nonzero, and always ends with GetBranch. Several blocks write to the same controls, so
' within CloseUp the later block decides the final state. Option Compare Text makes every string =
' and <> here case-insensitive.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.GridEX
Imports System.Drawing.Printing
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every rule reads the highlighted row again through DropDownList.GetValue, so closing the
    ''' list reapplies the whole layout for the current row.
    ''' </summary>
    Private Sub mccBankName_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.CloseUp

        ' TmpBankName is a class field, so the short name from Column3 stays available to other
        ' code after this handler ends.
        TmpBankName = mccBankName.DropDownList.GetValue("Column3")


        ' Under Option Compare Text, "scb" or "Scb" in Column3 also shows Button8 and chkNT.
        If TmpBankName = "SCB" Then
            Button8.Visible = True
        Else
            Button8.Visible = False
        End If
        If TmpBankName = "SCB" Then
            chkNT.Visible = True
        Else
            chkNT.Visible = False
        End If
        ' If dsL has no MccReport table, the Rows access throws, the empty Catch swallows it, and
        ' the drive box keeps its previous settings.
        Try
            If dsL.Tables("MccReport").Rows.Count > 0 Then
                ' Appending "" turns a DBNull BankPath into an empty string, so a null path counts
                ' as blank and leaves txtDrive untouched.
                If dsL.Tables("MccReport").Rows(0).Item("BankPath") & "" <> "" Then
                    txtDrive.Text = dsL.Tables("MccReport").Rows(0).Item("BankPath") & ""
                    ' The box is first hidden and disabled, then the Bankshow and Bankedit flags
                    ' reopen it one at a time. If a flag cannot be compared to True, its own Catch
                    ' leaves that part hidden or disabled.
                    txtDrive.Visible = False
                    txtDrive.Enabled = False
                    Try
                        If dsL.Tables("MccReport").Rows(0).Item("Bankshow") = True Then
                            txtDrive.Visible = True
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        If dsL.Tables("MccReport").Rows(0).Item("Bankedit") = True Then
                            txtDrive.Enabled = True
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception

        End Try


        ' The Else branch only hides GroupBox4, and nothing here disables txtBranchCode again. It
        ' keeps whatever an earlier selection left unless a later block in this handler sets it.
        If mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "Media Clearing" Then
            GroupBox4.Visible = True
            txtBranchCode.Enabled = True

        ElseIf mccBankName.DropDownList.GetValue("Column1") = "024" And mccBankName.DropDownList.GetValue("Column4") = "Media non WHT" Then
            txtBranchCode.Enabled = True
        Else
            GroupBox4.Visible = False
        End If



        ' Column1 017 reads the company's English name for the current CompanyID. The Clear call
        ' throws on first use, before the Clientname table exists, and that exception is ignored.
        If mccBankName.DropDownList.GetValue("Column1") = "017" Then
            gbClientname.Visible = True
            Try
                ds.Tables("Clientname").Clear()
            Catch ex As Exception
            End Try
            ModulClass.sqlStr = "select * from COM_Company where ID_Company = " & ModulClass.CompanyID
            da.GetDataset(ds, ModulClass.sqlStr, "Clientname")
            txtClientname.Text = ds.Tables("Clientname").Rows(0).Item("Company_NameE")

            If mccBankName.DropDownList.GetValue("Column4") = "PayLink Cheque" Then
                GbCiti.Visible = True

                ' These fixed pixel positions are the same ones the 014 Business Anywhere block
                ' below uses, so both formats place GbCiti and gbClientname identically.
                GbCiti.Location = New System.Drawing.Point(413, 125)
                gbClientname.Location = New System.Drawing.Point(390, 36)
                ChkCiti.Visible = True
            Else
                GbCiti.Visible = False
                ChkCiti.Visible = False
            End If
        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" Then
            GbCiti.Visible = True
        Else
            GbCiti.Visible = False
            gbClientname.Visible = False
            ChkCiti.Visible = False
        End If
        ' This block runs for only one ChkCust value. 032 and 020 reuse txtAcccom and Label24 with
        ' different captions, and every other format restores the default captions.
        If ChkCust = "zapper" Then
            If mccBankName.DropDownList.GetValue("Column1") = "032" And mccBankName.DropDownList.GetValue("Column4") = "Media Clearing INTER" Then
                txtAcccom.Visible = True
                Label24.Visible = True
                Label24.Text = "Rate"
                Label29.Visible = False
            ElseIf mccBankName.DropDownList.GetValue("Column1") = "020" And mccBankName.DropDownList.GetValue("Column4") = "Media(TH)" Then
                txtAcccom.Visible = True
                Label24.Visible = True
                Label24.Text = "BranchCode"
                Label29.Visible = True
                Label29.Text = "* เฉพาะบัญชีธนาคาร ทิสโก้ จำกัด (มหาชน)"

            Else
                ' This Else also hides ChkCiti. For example, with this customer value and 017
                ' PayLink Cheque, the ChkCiti shown above ends hidden.
                ChkCiti.Visible = False
                txtAcccom.Visible = False
                Label24.Visible = False

                txtAcccom.Visible = False

                Label29.Visible = False
                Label29.Text = "Depending"
                Label24.Text = "เลขที่บัญชีบริษัท"

            End If
        End If

        ' The account text comes from the first row of ds table ConfigCompany, read after
        ' Getconfig runs.
        If ChkCust = "miralin" Then
            txtAcccom.Visible = True
            Label24.Visible = True
            Getconfig()
            txtAcccom.Text = ds.Tables("ConfigCompany").Rows(0).Item("AccountCom")

        End If


        ' These standalone Ifs only enable or show controls and have no Else, so their effect
        ' lasts until another block or selection changes the same control.
        If mccBankName.DropDownList.GetValue("Column1") = "027" And mccBankName.DropDownList.GetValue("Column4") = "Media CashPro" Then
            txtBranchCode.Enabled = True
            txtComCode.Enabled = False
        End If
        If mccBankName.DropDownList.GetValue("Column1") = "018" And mccBankName.DropDownList.GetValue("Column4") = "SMAR&TS" Then
            Label29.Visible = True
            ComboBox1.Visible = True
        End If
        ' 002 SMART relabels Label10, Label11 and Label5. Only Label10 is set back later, at the
        ' default-caption block; Label11 and Label5 are never restored in this file.
        If mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART" Then

            txtComCode.Enabled = True
            Label10.Text = "Product Code"
            txtBranchCode.Visible = True
            txtBranchCode.Enabled = True
            Label11.Text = "วันที่สร้างไฟลล์"
            Label5.Text = "วันที่จ่ายเงิน"

            CheckBox3.Visible = True

        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And (mccBankName.DropDownList.GetValue("Column4") & "" = "New_SMART_Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "New_PAY_Anywhere") Then
            ' The later CheckBox3 and CheckBox4 block sets this caption and visibility again,
            ' along with the final location.
            CheckBox3.Text = "UTF-8"
            CheckBox3.Visible = True
        Else
            CheckBox3.Visible = False
        End If
        If mccBankName.DropDownList.GetValue("Column1") = "027" And mccBankName.DropDownList.GetValue("Column4") = "Media CashPro(EFD)" Then
            txtBranchCode.Enabled = True

            Label10.Text = "EFT Key"
            txtComCode.Enabled = True

        End If

        ' The Else hides GbSCB, but 004 Promptpay below shows it again with different captions.
        If mccBankName.DropDownList.GetValue("Column1") = "014" And (mccBankName.DropDownList.GetValue("Column4") = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
            txtComCode.Enabled = True
            GbSCB.Visible = True
            chkMedia.Visible = True
            chkMedia.Text = "sha_1"
        Else
            GbSCB.Visible = False
        End If

        ' For this customer, 002 SMART takes its codes from ConfigCompany and locks a fixed drive
        ' path. Any other format re-enables both boxes, which overrides the Bankedit flag read
        ' from MccReport above.
        If ChkCust = "dorvovel" Then
            If mccBankName.DropDownList.GetValue("Column4") = "SMART" And mccBankName.DropDownList.GetValue("Column1") = "002" Then
                Getconfig()
                txtComCode.Text = Trim(ds.Tables("ConfigCompany").Rows(0).Item("ComcodeBank") & "")
                txtBranchCode.Text = Trim(ds.Tables("ConfigCompany").Rows(0).Item("ProductcodeBank") & "")
                txtDrive.Text = "C:\UTF\"
                txtDrive.Enabled = False
                txtFileName.Enabled = False
            Else
                txtDrive.Enabled = True
                txtFileName.Enabled = True

            End If
        End If

        ' For these two customer values, Column5 equal to "F" shows the two extra account boxes
        ' and any other value hides them.
        If ChkCust = "quaranex" Or ChkCust = "torvevio" Then
            If mccBankName.DropDownList.GetValue("Column5") = "F" Then
                Acccom2.Visible = True
                Acccom3.Visible = True
            Else
                Acccom2.Visible = False
                Acccom3.Visible = False
            End If
        End If

        If mccBankName.DropDownList.GetValue("Column1") = "008" And mccBankName.DropDownList.GetValue("Column4") = "GDFF" Then
            txtComCode.Enabled = True
        End If
        ' Promptpay reuses GbSCB and its radio buttons with new captions and hides rbMail. Those
        ' captions are not restored anywhere in this file.
        If mccBankName.DropDownList.GetValue("Column1") = "004" And mccBankName.DropDownList.GetValue("Column4") = "Promptpay" Then
            Label10.Text = "Cust ID"
            txtBranchCode.Enabled = True
            GroupBox11.Visible = True
            GbSCB.Visible = True
            chkMedia.Visible = False
            GbSCB.Text = ""
            rbnon.Text = "รหัสบัตรประชาชน"
            rbsms.Text = "เบอร์โทรศัพท์"
            rbMail.Visible = False
        End If

        ' For 045, RBSame is checked and GbCiti moves to another position. The final GbCiti block
        ' excludes 045, so the box stays visible.
        If mccBankName.DropDownList.GetValue("Column1") = "045" Then
            txtAcccom.Visible = True
            Label24.Visible = True
            Try
                ds.Tables("Accountcom").Clear()
            Catch ex As Exception

            End Try
            ModulClass.sqlStr = "select * from PR_configcompany where ID_Company = " & ModulClass.CompanyID
            da.GetDataset(ds, ModulClass.sqlStr, "Accountcom")

            txtAcccom.Text = Trim(ds.Tables("Accountcom").Rows(0).Item("Accountcom") & "")
            GbCiti.Visible = True
            GbCiti.Location = New System.Drawing.Point(589, 125)
            GbCiti.Text = ""
            ChkPP.Visible = False
            rbIdentity.Visible = False
            rbTel.Visible = False
            RBSame.Checked = True
        End If
        If mccBankName.DropDownList.GetValue("Column1") & "" = "020" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)" Then
            CheckBox4.Location = New System.Drawing.Point(611, 7)
            CheckBox4.Visible = True
            CheckBox4.Text = "F_170_ND"
            CheckBox3.Location = New System.Drawing.Point(611, 24)
            CheckBox3.Visible = True
            CheckBox3.Text = "F_170_PM"
        ElseIf mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART" Then
            CheckBox4.Visible = False
            CheckBox3.Location = New System.Drawing.Point(611, 24)
            CheckBox3.Text = "UTF8-WithBom"
            CheckBox3.Visible = True
        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And (mccBankName.DropDownList.GetValue("Column4") & "" = "New_SMART_Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "New_PAY_Anywhere") Then
            CheckBox4.Visible = False
            CheckBox3.Location = New System.Drawing.Point(611, 15)
            CheckBox3.Text = "UTF-8"
            CheckBox3.Visible = True
        Else
            CheckBox4.Visible = False
            CheckBox3.Visible = False
        End If

        ' This block runs after the other relabelling steps, so for every format except 079 "Smart
        ' Credit" its Else branch puts Label6 back to the default caption, and Label10 too except for
        ' 002 SMART, 027 Media CashPro(EFD) and 004 Promptpay, which relabel it above.
        If mccBankName.DropDownList.GetValue("Column1") & "" = "079" And mccBankName.DropDownList.GetValue("Column4") & "" = "Smart Credit" Then

            txtComCode.Enabled = True
            Label6.Text = "Reporting 1"
            Label10.Text = "Reporting 2"
            txtBranchCode.Visible = True
            txtBranchCode.Enabled = True

        Else
            Label6.Text = "รหัสบริษัท"
            If Not ((mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART") Or (mccBankName.DropDownList.GetValue("Column1") = "027" And mccBankName.DropDownList.GetValue("Column4") = "Media CashPro(EFD)") Or (mccBankName.DropDownList.GetValue("Column1") = "004" And mccBankName.DropDownList.GetValue("Column4") = "Promptpay")) Then
                Label10.Text = "รหัสสาขา"
            End If
        End If

        ' This block makes the final GbCiti decision. The ElseIf hides it except for the formats
        ' that showed it earlier. For example, 014 BCM matches the ElseIf and is hidden, while 017
        ' is skipped and keeps its earlier state.
        If mccBankName.DropDownList.GetValue("Column1") & "" = "014" And (mccBankName.DropDownList.GetValue("Column4") = "Business Anywhere" Or mccBankName.DropDownList.GetValue("Column4") = "New_SMART_Anywhere") Then
            GbCiti.Visible = True
            GroupBox13.Enabled = True

            GbCiti.Location = New System.Drawing.Point(413, 125)
            gbClientname.Location = New System.Drawing.Point(390, 36)
            ChkPP.Enabled = False
            rbIdentity.Enabled = False
            rbTel.Enabled = False
            GbCiti.Text = ""


        ElseIf mccBankName.DropDownList.GetValue("Column1") <> "045" And mccBankName.DropDownList.GetValue("Column1") <> "017" And mccBankName.DropDownList.GetValue("Column4") <> "PayLink Cheque" And Not (mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
            GbCiti.Visible = False
        End If


        ' The bank source load runs only after the whole layout is settled.
        If CheckBox2.Checked Then
            getbankSouce()
        End If

    End Sub

    ''' <summary>
    ''' Val parses the leading numeric part of the value, so a value with no leading digits gives 0
    ''' and skips the format loading below.
    ''' </summary>
    Private Sub mccBankName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged
        BankID = Val(mccBankName.Value)

        If mccBankName.DropDownList.GetValue("Column1") & "" = "067" Then
            gbRenvenex.Visible = True
        Else
            gbRenvenex.Visible = False
        End If

        ' iFile and iFile_Prompay both show GBHSBC with authorization "P". CloseUp resets Label6
        ' for every format except 079, so whether "Regulatory" stays depends on which handler ran
        ' last.
        If mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile" Then

            GBHSBC.Visible = True
            txtAuthorization.Text = "P"
        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" Then

            GBHSBC.Visible = True
            txtAuthorization.Text = "P"

            ChkCiti.Text = "Account"
            ChkCiti.Visible = True

            Label6.Text = "Regulatory"
        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro(EFD)" Then
            ' loadtext runs before the box is shown. The Else only hides GBHSBC, so the
            ' Bank-of-America caption and Label26 to Label28 keep this text afterwards.
            loadtext()
            GBHSBC.Visible = True
            GBHSBC.Text = "สำหรับ Bank of America"
            Label26.Text = "Address 1"
            Label27.Text = "Address 2"
            Label28.Text = "City Name"
        Else
            ' This Else can hide the ChkCiti that CloseUp showed for 017 PayLink Cheque, depending
            ' on which event fires last.
            GBHSBC.Visible = False
            ChkCiti.Visible = False

        End If


        ' When Ck_TypeProgram_Eco is 3, the format label reads the Ftype column of TFormatBank1
        ' after GetFormatBank1 has run. Otherwise it uses Column4 directly.
        If BankID <> 0 Then
            GetFormatBankGridEX()

            GetFormatBank1()

            If Ck_TypeProgram_Eco = 3 Then
                lblFtype.Text = "รูปแบบ : " & da.DS_GetColum(Me, ds, "Ftype", "TFormatBank1")
            Else
                lblFtype.Text = "รูปแบบ : " & CStr(mccBankName.DropDownList.GetValue("Column4") & "")
            End If

        End If
        ' Branches are loaded for every selection, including when BankID is 0.
        GetBranch()
    End Sub


End Class
