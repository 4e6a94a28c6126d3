''' <summary>
''' Holds the values printed on a salary slip, for up to 40 columns. Each number n runs through ColN
''' and the strings HColFn, HColn and HColEn. Adding a column means adding all four fields.
''' </summary>
Public Class C_slip_Paramiter
    ''' <summary>
    ''' Every Col starts at 0, so a column that is never assigned reads as zero instead of needing a
    ''' separate check.
    ''' </summary>
    Public Col1 As Integer = 0, Col2 As Integer = 0, Col3 As Integer = 0, Col4 As Integer = 0, Col5 As Integer = 0, Col6 As Integer = 0, Col7 As Integer = 0, Col8 As Integer = 0, Col9 As Integer = 0, Col10 As Integer = 0
    ''' <summary>
    ''' Integer is 32-bit, so a column holds whole numbers from -2,147,483,648 to 2,147,483,647;
    ''' assigning a larger amount raises OverflowException, and an implicitly converted fraction is
    ''' rounded to the nearest even whole number at a tie, so 2.5 stores 2 and 3.5 stores 4.
    ''' </summary>
    Public Col11 As Integer = 0, Col12 As Integer = 0, Col13 As Integer = 0, Col14 As Integer = 0, Col15 As Integer = 0, Col16 As Integer = 0, Col17 As Integer = 0, Col18 As Integer = 0, Col19 As Integer = 0, Col20 As Integer = 0
    ''' <summary>
    ''' These initializers run for every new instance, so each new object starts at zero; an object
    ''' reused for a second slip keeps the first slip's values until each field is reassigned.
    ''' </summary>
    Public Col21 As Integer = 0, Col22 As Integer = 0, Col23 As Integer = 0, Col24 As Integer = 0, Col25 As Integer = 0, Col26 As Integer = 0, Col27 As Integer = 0, Col28 As Integer = 0, Col29 As Integer = 0, Col30 As Integer = 0
    ''' <summary>
    ''' Col40 is the last numeric field, so any loop or lookup over columns must stop at 40.
    ''' </summary>
    Public Col31 As Integer = 0, Col32 As Integer = 0, Col33 As Integer = 0, Col34 As Integer = 0, Col35 As Integer = 0, Col36 As Integer = 0, Col37 As Integer = 0, Col38 As Integer = 0, Col39 As Integer = 0, Col40 As Integer = 0
    ''' <summary>
    ''' Text fields start as "" rather than Nothing. Callers can Trim, compare or concatenate them
    ''' without a null check, since Trim on Nothing would throw.
    ''' </summary>
    Public HColF1 As String = "", HCol1 As String = "", HColE1 As String = ""
    ''' <summary>
    ''' The three strings for one column number sit on one line, so the n in HColFn, HColn and
    ''' HColEn always matches the Col field of the same number.
    ''' </summary>
    Public HColF2 As String = "", HCol2 As String = "", HColE2 As String = ""
    Public HColF3 As String = "", HCol3 As String = "", HColE3 As String = ""
    Public HColF4 As String = "", HCol4 As String = "", HColE4 As String = ""
    Public HColF5 As String = "", HCol5 As String = "", HColE5 As String = ""
    Public HColF6 As String = "", HCol6 As String = "", HColE6 As String = ""
    Public HColF7 As String = "", HCol7 As String = "", HColE7 As String = ""
    Public HColF8 As String = "", HCol8 As String = "", HColE8 As String = ""
    Public HColF9 As String = "", HCol9 As String = "", HColE9 As String = ""
    Public HColF10 As String = "", HCol10 As String = "", HColE10 As String = ""
    Public HColF11 As String = "", HCol11 As String = "", HColE11 As String = ""
    ''' <summary>
    ''' These are public fields rather than properties, so any caller can write them with no check
    ''' on length or content.
    ''' </summary>
    Public HColF12 As String = "", HCol12 As String = "", HColE12 As String = ""
    Public HColF13 As String = "", HCol13 As String = "", HColE13 As String = ""
    Public HColF14 As String = "", HCol14 As String = "", HColE14 As String = ""
    Public HColF15 As String = "", HCol15 As String = "", HColE15 As String = ""
    Public HColF16 As String = "", HCol16 As String = "", HColE16 As String = ""
    Public HColF17 As String = "", HCol17 As String = "", HColE17 As String = ""
    Public HColF18 As String = "", HCol18 As String = "", HColE18 As String = ""
    Public HColF19 As String = "", HCol19 As String = "", HColE19 As String = ""
    Public HColF20 As String = "", HCol20 As String = "", HColE20 As String = ""
    Public HColF21 As String = "", HCol21 As String = "", HColE21 As String = ""
    ''' <summary>
    ''' Assigning Nothing to one of these later undoes the empty default, so the no-null-check
    ''' guarantee holds only while callers assign real strings.
    ''' </summary>
    Public HColF22 As String = "", HCol22 As String = "", HColE22 As String = ""
    Public HColF23 As String = "", HCol23 As String = "", HColE23 As String = ""
    Public HColF24 As String = "", HCol24 As String = "", HColE24 As String = ""
    Public HColF25 As String = "", HCol25 As String = "", HColE25 As String = ""
    Public HColF26 As String = "", HCol26 As String = "", HColE26 As String = ""
    Public HColF27 As String = "", HCol27 As String = "", HColE27 As String = ""
    Public HColF28 As String = "", HCol28 As String = "", HColE28 As String = ""
    Public HColF29 As String = "", HCol29 As String = "", HColE29 As String = ""
    Public HColF30 As String = "", HCol30 As String = "", HColE30 As String = ""
    Public HColF31 As String = "", HCol31 As String = "", HColE31 As String = ""
    Public HColF32 As String = "", HCol32 As String = "", HColE32 As String = ""
    Public HColF33 As String = "", HCol33 As String = "", HColE33 As String = ""
    Public HColF34 As String = "", HCol34 As String = "", HColE34 As String = ""
    Public HColF35 As String = "", HCol35 As String = "", HColE35 As String = ""
    Public HColF36 As String = "", HCol36 As String = "", HColE36 As String = ""
    Public HColF37 As String = "", HCol37 As String = "", HColE37 As String = ""
    Public HColF38 As String = "", HCol38 As String = "", HColE38 As String = ""
    Public HColF39 As String = "", HCol39 As String = "", HColE39 As String = ""
    ''' <summary>
    ''' Column 40's strings end the class, and the class has no indexer or array mapping a column
    ''' number to its fields, so code that handles column n must name that column's fields directly.
    ''' </summary>
    Public HColF40 As String = "", HCol40 As String = "", HColE40 As String = ""
End Class
