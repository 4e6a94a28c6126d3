''' <summary>
''' Holds one public String field per report, each set to the title text for that report, with no
''' methods, so nothing in this class reads or uses the titles. The fields are instance members, not
''' Shared or Const. A caller must create a C_ReportName before reading a title, each instance gets
''' its own copy of every field, and assigning a new title changes only that instance. An identifier
''' and its value often differ: words are dropped, added or reordered, and some values start or end
''' with spaces. Code that compares against these titles must therefore use the value exactly as
''' written, not the identifier text.
''' </summary>
Public Class C_ReportName
    Public รายงานการจ่ายเงินเดือน As String = "รายงานการจ่ายเงินเดือน"
    Public รายงานการจ่ายเงินเดือนสร้างเอง As String = "รายงานการจ่ายเงินเดือนสร้างเอง"
    ''' <summary>
    ''' The value ends with a space. A VB "=" or String.Equals test against the same title without
    ''' that space returns False.
    ''' </summary>
    Public รายงานนำส่งธนาคาร As String = "รายงานนำส่งธนาคาร "
    Public รายงานใบแจ้งเงินเดือน As String = "รายงานใบแจ้งเงินเดือน"
    Public รายงานใบแจ้งเงินเดือนสร้างเอง As String = "รายงานใบแจ้งเงินเดือนสร้างเอง"
    Public รายงานใบแสดงวิธีคำนวณภาษี As String = "รายงานใบแสดงวิธีคำนวณภาษี"
    Public รายงานกองทุนสำรองเลี้ยงชีพ As String = "รายงานกองทุนสำรองเลี้ยงชีพ"
    Public รายงานภงด1 As String = "รายงานภงด. 1"
    Public รายงานภงด1ยื่นเพิ่มเติม As String = "รายงานภงด. 1ยื่นเพิ่มเติม"
    Public รายงานภงด1ก As String = "รายงานภงด. 1ก"
    ''' <summary>
    ''' The value holds a form code instead of repeating the identifier's wording. A search by the
    ''' identifier's words will not match this title.
    ''' </summary>
    Public รายงานประกันสังคม As String = "รายงานสปส.1-10"
    ''' <summary>
    ''' The value adds a parenthesised form code with a dot that the identifier only abbreviates.
    ''' </summary>
    Public รายงานกท20 As String = "รายงานกองทุนเงินทดแทน(กท.20)"
    Public รายงานเปรียบเทียบ As String = "รายงานเปรียบเทียบ"
    Public รายงานภงด91 As String = "รายงานภงด91"
    Public รายงานแสดงค่าลดหย่อนพนักงาน As String = "รายงานแสดงค่าลดหย่อนพนักงาน"
    Public รายงานตรวจสอบเลขที่บัตร As String = "รายงานตรวจสอบเลขที่บัตร"
    Public รายงาน50ทวิ As String = "รายงาน50ทวิ"
    ''' <summary>
    ''' The identifier contains "สร้างเอง", but the value leaves it out. This title is therefore not
    ''' the identifier text with spaces restored.
    ''' </summary>
    Public รายงานการจ่ายเงินเดือนสร้างเองสะสม As String = "รายงานการจ่ายเงินเดือนสะสม"
    Public รายงานควบคุมการจ่ายเงินเดือน As String = "รายงานควบคุมการจ่ายเงินเดือน"
    ''' <summary>
    ''' The value starts with a space, so it sorts and compares differently from the other titles
    ''' that start directly with "รายงาน".
    ''' </summary>
    Public รายงานการจ่ายโบนัส As String = " รายงานการจ่ายโบนัส"
    Public รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี As String = "รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี"
    Public รายงานรายได้รายหักแต่ละคน As String = "รายงานรายได้รายหักแต่ละคน"
    Public รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ As String = "รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ"
    Public รายงานตรวจสอบข้อมูลก่อนประมวลผล1 As String = "รายงานตรวจสอบข้อมูลก่อนประมวลผล "
    Public รายงานตรวจสอบข้อมูลก่อนประมวลผล As String = "รายงานตรวจสอบข้อมูลก่อนประมวลผล (ทั้งหมด) "
    Public รายงานการจ่ายเงินสด As String = "รายงานการจ่ายเงินสด"
    Public รายงานตรวจสอบเงินกู้ As String = "รายงานตรวจสอบเงินกู้"
    Public รายงานตรวจสอบข้อมูลก่อนประมวลผลจำนวนเงิน As String = "รายงานตรวจสอบข้อมูลก่อนประมวลผล (จำนวนเงิน) "
    ''' <summary>
    ''' The value ends with a space that the identifier cannot show.
    ''' </summary>
    Public รายงานตรวจสอบข้อมูลเงินเดือน As String = "รายงานตรวจสอบข้อมูลเงินเดือน "
    ''' <summary>
    ''' The value has a space inside the phrase, between "ได้" and "รายการหัก", where the identifier
    ''' runs the words together.
    ''' </summary>
    Public รายงานการตั้งค่ารายการได้รายการหัก As String = "รายงานการตั้งค่ารายการได้ รายการหัก"
    Public รายงานการตั้งค่างวดการประมวลผล As String = "รายงานการตั้งค่างวดการประมวลผล"
    Public รายงานการจ่ายเงินเดือนสร้างเองพิเศษ As String = "รายงานการจ่ายเงินเดือนสร้างเอง(พิเศษ)"
    ''' <summary>
    ''' The value has both a leading and a trailing space, so trimming it before a comparison yields
    ''' a different string.
    ''' </summary>
    Public รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ As String = " รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ "
    Public รายงานประวัติพนักงานทั่วไป As String = "รายงานประวัติพนักงานทั่วไป"
    Public รายงานประวัติพนักงาน As String = "รายงานประวัติพนักงาน"
    Public แบบแจ้งรายการเพื่อหักค่าลดหย่อน As String = "แบบแจ้งรายการเพื่อหักค่าลดหย่อน"
    Public รายงานกองทุนสำรองเลี้ยงชีพไทยประกัน As String = "รายงานกองทุนสำรองเลี้ยงชีพไทยประกัน"
    Public รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ As String = "รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ"
    Public รายงานแบบคำนวณค่าจ้างกท20ก As String = "รายงานแบบคำนวณค่าจ้างกท20ก"
    Public รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite As String = "รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite"
    Public รายงานจำนวนชั่วโมงโอที As String = "รายงานจำนวนชั่วโมงโอที"
    ''' <summary>
    ''' The value separates the four terms with spaces, while the identifier joins them.
    ''' </summary>
    Public รายงานจำนวนวันขาดลามาสายออกก่อน As String = "รายงานจำนวนวันขาด ลา มาสาย ออกก่อน"
    Public รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล As String = "รายงานการจ่ายเงินเดือนสร้างเอง(แสดงโครงสร้างตามการประมวลผล)"
    ''' <summary>
    ''' The value places " / " between the two halves of the phrase.
    ''' </summary>
    Public รายงานประวัติการปรับรายได้รายหักประจำ As String = "รายงานประวัติการปรับรายได้ / รายหักประจำ"
    ''' <summary>
    ''' The value adds "แสดง" and a space that the identifier lacks.
    ''' </summary>
    Public รายงานรายได้รายหักแต่ละรายการ As String = "รายงานแสดงรายได้ รายหักแต่ละรายการ"
    Public รายงานสรุปการจ่ายเงินเดือน As String = "รายงานสรุปการจ่ายเงินเดือน"
    Public รายงานสรุปค่าจ้างและค่าล่วงเวลา As String = "รายงานสรุปค่าจ้างและค่าล่วงเวลา"
    Public รายงานนำจ่ายค่าคอมมิชชั่น As String = "รายงานนำจ่ายค่าคอมมิชชั่น-เงินกองกลาง พนักงานขาย"
    Public รายงานเงินจ่ายล่วงหน้า As String = "รายงานเงินจ่ายล่วงหน้า พนักงานขาย"
    Public รายงานสิทธิการเปลี่ยนแปลงอัตราสะสมกองทุนสำรองเลี้ยงชีพ As String = "รายงานสิทธิการเปลี่ยนแปลงอัตราสะสมกองทุนสำรองเลี้ยงชีพ"
    ''' <summary>
    ''' The value puts a space before each Latin word, unlike the identifier.
    ''' </summary>
    Public รายงานPlanOT As String = "รายงาน Plan OT"
    Public รายงานตรวจสอบการทำงาน As String = "รายงานตรวจสอบการทำงาน"
    Public รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน As String = "รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน"
    Public รายงานรายได้รายหักประจำ As String = "รายงานรายได้รายหักประจำ"
    Public รายงานพนักงานเข้าใหม่RENVENEX As String = "รายงานพนักงานเข้าใหม่"
    Public รายงานพนักงานลาออกTISCO As String = "รายงานพนักงานลาออก"
    Public รายงานประวัติการจ่ายกองทุนสำรองเลี้ยงชีพ As String = "รายงานประวัติการจ่ายกองทุนสำรองเลี้ยงชีพ"
    Public รายงานกองทุนสำรองเลี้ยงชีพสะสม As String = "รายงานกองทุนสำรองเลี้ยงชีพสะสม"
    Public รายงานแสดงอัตราเงินเดือน As String = "รายงานแสดงอัตราเงินเดือน" '11/10/2018 เพิ่มREPORT
    Public รายงานหนังสือรับรองหักเงินสมทบ As String = "รายงานหนังสือรับรองหักเงินสมทบ" 'เพิ่มรายงาน (17/10/2018)

    Public บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงาน As String = "บัญชีจ่ายค่าจ้าง ค่าล่วงเวลา พนักงาน"
    Public บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงานรายวัน As String = "บัญชีจ่ายค่าจ้าง ค่าล่วงเวลา พนักงาน (Part time / รายวัน)"
    Public บัญชีจ่ายค่าจ้างค่าล่วงเวลา As String = "บัญชีจ่ายค่าจ้าง ค่าล่วงเวลา"
    Public รายงานการจ่ายโบนัสพนักงาน As String = "รายงานการจ่ายโบนัสพนักงาน"
    Public รายงานตรวจสอบเลขที่บัญชี As String = "รายงานตรวจสอบเลขที่บัญชี" 'เพิ่มรายงาน (30/10/2018)
    Public รายงานภงด3 As String = "รายงานภงด. 3" 'เพิ่มรายงาน (26/11/2018)
    Public รายงานภงด3ก As String = "รายงานภงด. 3ก" 'เพิ่มรายงาน (26/11/2018)
    Public รายงาน50ทวิภงด3 As String = "รายงาน50ทวิภงด3" 'เพิ่มรายงาน (26/11/2018)
    Public รายงานบันทึกโอทีแต่ละวัน As String = "รายงานบันทึกโอทีแต่ละวัน" 'เพิ่มรายงานใหม่ 9/10/2018
    Public รายงานบันทึกโอทีแต่ละงวด As String = "รายงานบันทึกโอที(งวด)" 'เพิ่มรายงานใหม่ 9/10/2018
    Public รายงานรายละเอียดเงินกู้ As String = "รายงานรายละเอียดเงินกู้" 'เพิ่มรายงานใหม่ 9/10/2018
    Public รายงานสรุปยอดเงินกู้ As String = "รายงานสรุปยอดเงินกู้" 'เพิ่มรายงานใหม่ 9/10/2018
    Public รายงานสรุปสถานะเงินกู้ As String = "รายงานสรุปสถานะเงินกู้" 'เพิ่มรายงานใหม่ 9/10/2018
    Public รายงานประวัติการกู้เงิน As String = "รายงานประวัติการกู้เงิน" 'เพิ่มรายงานใหม่ 9/10/2018
    Public รายงานผู้ค้ำประกันเงินกู้ As String = "รายงานผู้ค้ำประกันเงินกู้" 'เพิ่มรายงานใหม่ 9/10/2018
    Public รายงานการประเมิน As String = "รายงานการประเมิน" 'เพิ่มรายงานใหม่
    'รายงานสรุปการหักเงินประกัน 
    Public รายงานสรุปการหักเงินประกัน As String = "รายงานสรุปการหักเงินประกัน " 'เพิ่มรายงานใหม่ 
    Public รายงานสรุปการหักชุดยูนิฟอร์ม As String = "รายงานสรุปการหักชุดยูนิฟอร์ม " 'เพิ่มรายงานใหม่ 
    Public รายงานสรุปการหักเงินกู้ As String = "รายงานสรุปการหักเงินกู้" 'เพิ่มรายงานใหม่ 

    Public รายงานค่าหอพักพนักงาน As String = "รายงานค่าหอพักพนักงาน" 'เพิ่มรายงานใหม่
    Public รายงานรายชื่อพนักงานอยู่หอพัก As String = "รายงานรายชื่อพนักงานอยู่หอพัก"    'เพิ่มรายงานใหม่
    Public รายงานสินค้าสูญหายในแต่ละเดือน As String = "รายงานสรุปยอดหักสินค้าสูญหายแต่ละเดือน"    'เพิ่มรายงานใหม่
    Public รายงานแสดงรายละเอียดสินค้าสูญหาย As String = "รายงานแสดงรายละเอียดสินค้าสูญหายทั้งหมด"    'เพิ่มรายงานใหม่
    Public รายงานสรุปยอดสินค้าสูญหายของพนักงานลาออก As String = "รายงานสรุปยอดสินค้าสูญหายของพนักงานลาออก"    'เพิ่มรายงานใหม่ 01/07/2555
    Public รายงานแสดงการหักเงินค้ำประกัน As String = "รายงานแสดงการหักเงินค้ำประกัน"    'เพิ่มรายงานใหม่ 
    Public รายงานแสดงรายละเอียดการหักเงินค้ำประกัน As String = "รายงานแสดงรายละเอียดการหักเงินค้ำประกัน"   'เพิ่มรายงานใหม่ 
    Public รายงานคืนเงินค้ำประกัน As String = "รายงานคืนเงินค้ำประกัน"   'เพิ่มรายงานใหม่ 
    Public รายงานสรุปยอดสินค้าสูญหายของพนักงาน As String = "รายงานสรุปยอดสินค้าสูญหายของพนักงาน(รายละเอียด)"    'เพิ่มรายงานใหม่ 01/07/2555 
    ''' <summary>
    ''' Both values are English. This one ends with a space, while the Monthly value on the next
    ''' line does not.
    ''' </summary>
    Public PayrollReconcilationD As String = "Payroll Reconcilation Daily "    'เพิ่มรายงานใหม่ 
    Public PayrollReconcilationM As String = "Payroll Reconcilation Monthly"
    Public รายงานสรุปยอดสูญหายและรายได้ของพนักงานลาออก As String = "รายงานสรุปยอดสูญหายและรายได้ของพนักงานลาออก"
    Public รายงานการปรับเงินเดือน As String = "รายงานการปรับเงินเดือน"
    ''' <summary>
    ''' The value has a space before "พนักงานลาออก", which the identifier runs together.
    ''' </summary>
    Public รายงานแสดงเงินค้ำประกันพนักงานลาออก As String = "รายงานแสดงเงินค้ำประกัน พนักงานลาออก"
    'เพิ่ม 14/09/2012
    Public รายงานเกรด As String = "รายงานเกรด"
    Public รายงานPlan As String = "รายงานPlan"
    Public รายงานเปรียบเทียบค่าแรงต่อเดือน As String = "รายงานเปรียบเทียบค่าแรงต่อเดือน"
    Public รายงานเปรียบเทียบค่าแรงต่อปี As String = "รายงานเปรียบเทียบค่าแรงต่อปี"
    'เพิ่มรายงาน 27/02/2013
    Public รายงานแสดงรายได้อื่นๆ As String = "รายงานแสดงรายได้อื่นๆ"
    Public รายงานข้อมูลประวัติพนักงานเพื่อการคำนวนภาษี As String = "รายงานข้อมูลประวัติพนักงานเพื่อการคำนวนภาษี"
    'เพิ่มรายใหม่ 12/03/2013
    Public รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่ As String = "รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่"
    Public รายงานการจ่ายเงินเดือนสร้างเองแบบใหม่ As String = "รายงานการจ่ายเงินเดือนสร้างเองแบบใหม่"
    '01/04/2013
    Public รายงานสรุปเปอร์เซ็นต์ค่าล่วงเวลาและค่าทำงานวันหยุดตามหน่วยงาน As String = "รายงานสรุปเปอร์เซ็นต์ค่าล่วงเวลาและค่าทำงานวันหยุดตามหน่วยงาน"
    ''' <summary>
    ''' The value ends in a parenthesised lowercase tag absent from the identifier. The next line
    ''' also rewords the base title.
    ''' </summary>
    Public รายงานรายละเอียดกองทุนโครงการพิเศษ As String = "รายงานรายละเอียดกองทุนโครงการพิเศษ(snc)"
    Public รายงานกองทุนโครงการพิเศษ As String = "รายงานนำส่งกองทุนโครงการพิเศษ(snc)"
    '15/05/2013
    Public รายงานการจ่ายเงินเดือนสร้างเองสรุปรายเดือน As String = "รายงานการจ่ายเงินเดือนสร้างเองสรุปรายเดือน"
    Public รายงานการจ่ายเงินเดือนสร้างเองสรุป As String = "รายงานการจ่ายเงินเดือนสร้างเองสรุป"
    ''' <summary>
    ''' The value replaces the identifier's last word with a parenthesised list of three items
    ''' separated by commas.
    ''' </summary>
    Public รายงานตรวจสอบการปรับเปลี่ยนเงินเดือน As String = "รายงานตรวจสอบการปรับเปลี่ยน(เงินเดือน, ปกส, กองทุนฯ)"
    Public รายงานตรวจสอบการปรับเปลี่ยนรายการได้ As String = "รายงานตรวจสอบการปรับเปลี่ยนรายการได้"
    Public รายงานสรุปการสมทบกองทุนสำรองเลี้ยงชีพฯของพนักงาน As String = "รายงานสรุปการสมทบกองทุนสำรองเลี้ยงชีพฯของพนักงาน"
    Public รายงานการคำนวณเงินได้ตามอัตราแรง As String = "รายงานการคำนวณเงินได้ตามอัตราแรง"
    Public รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท As String = "รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท"
    Public แบบแจ้งข้อความเกี่ยวกับเงินได้ของคนต่างด้าว As String = "แบบแจ้งข้อความเกี่ยวกับเงินได้ของคนต่างด้าว"
    'Create 30/01/2015
    Public รายงานCostCenter As String = "รายงานCostCenter"
    '27-04-2015 
    Public รายงานหักยอดเงินกู้ของพนักงานแต่ละคน As String = "รายงานหักยอดเงินกู้ของพนักงานแต่ละคน(A4)" '27-04-2015
    Public รายงานส่งแผนกบัญชีออมสิน As String = "รายงานส่งแผนกบัญชี(ออมสิน) (A4)"   '27-04-2015
    Public รายงานนำส่งธนาคารออมสิน As String = "รายงานนำส่งธนาคาร(ออมสิน)" '27-04-2015
    Public รายงานส่งแผนกบัญชีธอส As String = "รายงานส่งแผนกบัญชี(ธอส) (A4)"  '27-04-2015
    Public รายงานนำส่งธนาคารธอส As String = "รายงานนำส่งธนาคาร(ธอส)" '27-04-2015
    Public รายงานการจ่ายเงินเดือนสร้างเองเรียกรวมงวด As String = "รายงานการจ่ายเงินเดือนสร้างเองเรียกรวมงวด" '12-08-2016
    Public รายงานการจ่ายเงินเดือนสร้างเองแยกตามฝ่าย As String = "รายงานการจ่ายเงินเดือนสร้างเองแยกตามฝ่าย"
    Public รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก As String = "รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก"
    Public รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส As String = "รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส"
    Public รายงานพนักงานทำเรื่องกู้เงินเพื่อโอนเงินเข้า As String = "รายงานพนักงานทำเรื่องกู้เงินเพื่อโอนเงินเข้า"
    Public รายงานนำส่งเงินสะสมบริษัท As String = "รายงานนำส่งเงินสะสมบริษัท"
    Public รายงานประวัติการนำส่งเงินสะสมบริษัท As String = "รายงานประวัติการนำส่งเงินสะสมบริษัท"
    Public รายงานหนังสือรับรองหักเงินสมทบรายละเอียด As String = "รายงานหนังสือรับรองหักเงินสมทบ(แบบแสดงรายละเอียด)"
    Public รายงานแบบคำนวณค่าจ้างกท20ข As String = "รายงานแบบคำนวณค่าจ้างกท20ข"
    ''' <summary>
    ''' The identifier keeps only the number, while the value names the full form with a
    ''' parenthesised tag.
    ''' </summary>
    Public รายงาน95 As String = "รายงานภงด95(ROH)"
    Public รายงานแสดงการปรับเงินเดือน As String = "รายงานแสดงการปรับเงินเดือน"
    ''' <summary>
    ''' The identifiers end in a Latin suffix, but the values carry a different parenthesised tag.
    ''' Matching by identifier text will not find these titles. The next line has the same shape.
    ''' </summary>
    Public รายงานโบนัส_bridevex As String = "รายงานแสดงประวัติโบนัส (zenrezoเซฟุง)"
    Public รายงานการจ่ายโบนัส_bridevex As String = "รายงานแสดงการจ่ายโบนัส (zenrezo เซฟุง)"
    Public รายงานJobCost As String = "รายงาน Job Cost"
    '----------------- 20/11/2019 -----------------
    Public รายงานนำส่งภาษีลาว As String = "Submission of Tax (Laos) Reports"
    Public รายงานนำส่งประกันสังคมลาว As String = "Submission of Social Security (Laos) Reports"
    Public รายงานจดหมายแจ้งโบนัสและการปรับเงินเดือน As String = "Bonus and Salary adjustment Reports"
    '----------------- 12/10/2020 -----------------
    Public รายงานการใช้งานบัตรแบบแยกรายละเอียด As String = "รายงานการใช้งานบัตรแบบแยกรายละเอียด"
    '----------------- 18/10/2020 -----------------
    Public รายงานการใช้บัตรส่วนลด As String = "รายงานการใช้บัตรส่วนลด"
    '----------------- 18/01/2021 -----------------
    Public รายงานกองทุนสำรองเลี้ยงชีพTiscoNew As String = "รายงานกองทุนสำรองเลี้ยงชีพ RenvenexNew "
    ''' <summary>
    ''' The identifier joins "Saving" with an underscore, while the value uses a space.
    ''' </summary>
    Public รายงานกองทุนสำรองเลี้ยงชีพสะสม_Saving As String = "รายงานกองทุนสำรองเลี้ยงชีพสะสม Saving"
    '----------------- 1/12/2023 -----------------
    Public รายงานSalaryAllocationแบบรายละเอียด As String = "รายงาน Salary Allocation แบบรายละเอียด"
    Public รายงานSalaryAllocationแยกตามJOB As String = "รายงาน Salary Allocation แยกตาม JOB"

    '----------------- 30/9/2024 -----------------
    Public Resignation_LeaveDetail_NoSSIncome As String = "Resignation and Leave Detail / No SS Income"
    Public Tax_Allowance_Reconcilliation As String = "Tax Allowance Reconcilliation"
    Public Bank_Reconcillation As String = "Bank Reconcillation"

    '----------------- 20/1/2025 -----------------
    Public Zero_Negative_Net_Pay_Reconcilliation As String = "Zero/Negative Net Pay Reconcilliation"
    ''' <summary>
    ''' The identifier keeps the word "Report", and the value keeps it as well, with a space in each
    ''' position where the identifier has an underscore.
    ''' </summary>
    Public Payroll_Reconcillation_Report_Fix_and_NonFix As String = "Payroll Reconcillation Report Fix and Non Fix"
    Public Provident_Fund_Rate_and_SSF_Rate_Reconcilliation As String = "Provident Fund Rate and SSF Rate Reconcilliation"
    '25/03/2025
    Public รายงานกองทุนสะสมบริษัท_Inter As String = "รายงานยอดกองทุนบริษัทสะสม"
End Class
