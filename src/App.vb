' Holds process-wide shared objects: a main form, a message-box helper, a language translator and
' a grid helper, each created once and handed out through read-only properties. SetCtrl runs a
' form's caption and its controls' captions through the translator's GetText. The DS_Move
' functions move the current row of a DataSet table bound to a form. GetLabelName fills
' ModulClass's label arrays from the database. Option Compare Text makes string comparisons in
' this module case-insensitive.
Option Compare Text

Module App
   
    Public CustomerCode As String = ""
    Public frmMain As New frmMain
    Dim msg As New msgBoxNew
    Dim Lang As New LangPublicForm
    Dim Grid As New setGrid
    
    Public ReadOnly Property LangPublicForm As LangPublicForm
        Get
            Return Lang
        End Get
    End Property
    ''' <summary>
    ''' The first argument must be the Form, and every later argument is a container. Only the
    ''' containers and their direct children are translated, not controls nested deeper. Members are
    ''' called late-bound, so an argument without a Controls collection fails at run time.
    ''' </summary>
    Public Sub SetCtrl(ByVal ParamArray obja() As Object)
        Dim frm As Form = obja(0) 'الفورم
        Dim obj As Object
        Dim cn As Object
        frm.Text = LangPublicForm.GetText(frm.Text)

        For i = 1 To obja.Length - 1
            obj = obja(i)

            If TypeOf obj Is GroupBox Then
                obj.text = LangPublicForm.GetText(obj.Text)
            ElseIf TypeOf obj Is TabPage Then
                obj.text = LangPublicForm.GetText(obj.text)
            ElseIf TypeOf obj Is Janus.Windows.ButtonBar.ButtonBar Then
                ' Only the first group of a ButtonBar gets its caption translated.
                obj.Groups(0).Text = LangPublicForm.GetText(obj.Groups(0).Text)
            End If
            For i1 = 0 To obj.Controls.Count - 1
                cn = obj.Controls(i1)
                If TypeOf cn Is Button Then
                    cn.text = LangPublicForm.GetText(cn.text)
                ElseIf TypeOf cn Is Label Then
                    cn.text = LangPublicForm.GetText(cn.text)
                ElseIf TypeOf cn Is GroupBox Then
                    cn.text = LangPublicForm.GetText(cn.text)
                ElseIf TypeOf cn Is CheckBox Then
                    cn.text = LangPublicForm.GetText(cn.text)
                ElseIf TypeOf cn Is TabPage Then
                    cn.text = LangPublicForm.GetText(cn.text)
                ElseIf TypeOf cn Is MenuItem Then
                    cn.text = LangPublicForm.GetText(cn.text)
                ElseIf TypeOf cn Is RadioButton Then
                    cn.text = LangPublicForm.GetText(cn.text)
                ElseIf TypeOf cn Is Janus.Windows.GridEX.GridEX Then
                    For Each jgc As Janus.Windows.GridEX.GridEXColumn In cn.RootTable.Columns
                        jgc.Caption = LangPublicForm.GetText(jgc.Caption)
                    Next
                    For Each doubleColumn As Janus.Windows.GridEX.GridEXDropDown In cn.DropDowns
                        For Each jgc As Janus.Windows.GridEX.GridEXColumn In doubleColumn.Columns
                            jgc.Caption = LangPublicForm.GetText(jgc.Caption)
                        Next
                    Next
                    ' A grid with no column sets throws on ColumnSets(0), and the empty Catch
                    ' skips that caption while keeping the column translations already done.
                    Try
                        cn.RootTable.ColumnSets(0).Caption = LangPublicForm.GetText(cn.RootTable.ColumnSets(0).Caption)
                    Catch ex As Exception
                    End Try

                ElseIf TypeOf cn Is Janus.Windows.GridEX.EditControls.MultiColumnCombo Then
                    For Each jgc As Janus.Windows.GridEX.GridEXColumn In cn.DropDownList.Columns
                        jgc.Caption = LangPublicForm.GetText(jgc.Caption)
                    Next
                End If
            Next
        Next
    End Sub
    Public ReadOnly Property msgBoxNew As msgBoxNew
        Get
            Return msg
        End Get
    End Property
    Public ReadOnly Property setGridEx As setGrid
        Get
            Return Grid
        End Get
    End Property
    ''' <summary>
    ''' The row moves through the form's BindingContext, so every control bound to the same DataSet
    ''' and table name follows it. The same DataSet is returned unchanged.
    ''' </summary>
    Public Function DS_MoveNext(ByVal M As Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
        ' The currency manager clamps Position to the row range, so calling this on the last row
        ' leaves the position where it is.
        M.BindingContext(Ds, tbName).Position += 1
        Return Ds
    End Function
    Public Function DS_MovePervious(ByVal M As Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
        M.BindingContext(Ds, tbName).Position -= 1
        Return Ds
    End Function
    Public Function DS_MoveFirst(ByVal M As Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
        M.BindingContext(Ds, tbName).Position = 0
        Return Ds
    End Function
    Public Function DS_MoveLast(ByVal M As Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
        ' The last row's index is one less than the row count: a table of 10 rows moves to
        ' position 9.
        M.BindingContext(Ds, tbName).Position = Ds.Tables(tbName).Rows.Count - 1
        Return Ds
    End Function
    ''' <summary>
    ''' Called for its effect on ModulClass.LabelT and LabelE. It returns no value.
    ''' </summary>
    Public Function GetLabelName()
        Dim gtMaster As New GetMaster
        Dim obj As New Mydata(ModulClass.adoConn)
        Dim Ds As New DataSet
        gtMaster.GettblLabel(Ds, obj)
        ' Reads exactly rows 0 to 5, so tbllabel must hold at least six rows or the indexing
        ' throws.
        For i As Integer = 0 To 5
            ' Appending "" turns a DBNull cell into an empty string.
            ModulClass.LabelT(i) = Ds.Tables("tbllabel").Rows(i)("tblLabelT") & ""
            ModulClass.LabelE(i) = Ds.Tables("tbllabel").Rows(i)("tblLabelE") & ""
        Next

    End Function
    ''' <summary>
    ''' These module fields hold one value for the whole process. Any code may set them, so each
    ''' holds whatever was assigned last.
    ''' </summary>
    Public CustomerID As Integer

    Public Fname As String

    Public Lname As String

    Public sqlParameter As String

    Public sqlSelecttionFormular As String

    Public rptName As String

    Public frmName As String

    Public User As String

    Public Pwd As String

    Public Host As String

    Public DBName As String

    Public Address As String

    Public BirthDate As DateTime

    Public CardValue As Double

    Public CardExpire As DateTime

    Public BillID As String

End Module
