Public Enum mDBType
    Add = 0  ' เพิ่ม
    Edit = 1  ' แก้ไข
    NORMAL = 2  ' ปกติ
    NODATA = 3  'ไม่ข้อมูล
    EditOnly = 4   'เฉพาะแก้ไขอย่างเดียว ไม่รวมถึงการเพิ่มข้อมูล
    NoDataNoADE = 5   'ไม่มีข้อมูล และไม่รวมการ เพิ่ม แก้ไข ลบ
    EditOnly_NoData = 6  'เฉพาะแก้ไขอย่างเดียว ไม่รวมถึงการเพิ่มข้อมูล ---- ไม่มีข้อมูล
    ExitOnly = 7
    ''' <summary>
    ''' From here members take implicit values counting on from 7: Save_Cancel is 8 and EditOnlynew
    ''' is 18. Inserting a member renumbers every member after it.
    ''' </summary>
    Save_Cancel
    SaveOnly
    MoveData
    NOMoveData
    Edit_Serch
    NormalNoEdit
    Edit_Cancel_Exit
    Cancel
    Edit_Exit
    NoEdit
    EditOnlynew
    ' The names ModuleToolBar tests: each stands for the state above whose toolbar pattern it sets.
    A = Add
    E = Edit
    AE = NORMAL
    S = NODATA
    Vi = EditOnly
    D = NoDataNoADE
    Sa = EditOnly_NoData
    United = ExitOnly
    Save = Save_Cancel
    VA = SaveOnly
    Approve_CalendarC = MoveData
    AE_P = NOMoveData
    ApproveVac2 = Edit_Serch
    AE_Calendar = NormalNoEdit
    ReA = Cancel
    E_P = Edit_Exit
    ApproveVac1 = NoEdit
    Approve_Calendar = EditOnlynew
    ' Toolbar button positions (1-based) that frmImportInDe's ButtonClick tests.
    Delete = 3
    Update = 4
    Insert = 4
    MovePrevious = 7
    MoveNext = 8
    Close = 13
End Enum
''' <summary>
''' Values 0 to 5 match mDBType, but 6 and 7 mean AddOnly and AED here, not EditOnly_NoData and
''' ExitOnly.
''' </summary>
Public Enum mDBTypeCh
    Add = 0  ' เพิ่ม
    Edit = 1  ' แก้ไข
    NORMAL = 2  ' ปกติ
    NODATA = 3  'ไม่ข้อมูล
    EditOnly = 4   'เฉพาะแก้ไขอย่างเดียว ไม่รวมถึงการเพิ่มข้อมูล
    NoDataNoADE = 5   'ไม่มีข้อมูล และไม่รวมการ เพิ่ม แก้ไข ลบ
    AddOnly = 6
    AED = 7
    ' The names ModuleToolBar tests, as in mDBType.
    A = Add
    E = Edit
    AE = NORMAL
    S = NODATA
    Vi = EditOnly
    D = NoDataNoADE
    VA = AED
    Save = 8
End Enum

Public Enum Enm_Db
    SqlServer = 1
    Sybase = 2
    Access = 3
    Oracle = 4 'ยังไม่ทำ
    Asa = Sybase
End Enum

Public Enum EMPasswordGenBy
    Normal = 0
    Identity = 1
    BirthDate = 2
End Enum

Public Enum Enm_ColumnType
    Empty = 0
    Varchar = 1
    Number = 2
    DateTime = 3
End Enum

Public Enum Enm_Language
    Thai = 1
    English = 2
End Enum

Public Enum Enm_ProductType
    Rawmat = 1
    Goods = 2
    FinishGoods = 3
End Enum

''' <summary>
''' Starts at 1, so an unset value of 0 is neither Yes nor No.
''' </summary>
Public Enum Enm_YesNo
    Yes = 1
    No = 2
End Enum

Public Enum Enm_ShowHide
    Show = 1
    Hide = 2
End Enum

Public Enum Enm_ReportVer As Byte
    DotNet = 0
    VB6 = 1
    Sql = 2
End Enum

Public Enum Enm_JCombo As Byte
    Empty = 0
    NotList = 1
    Complete = 2
End Enum
