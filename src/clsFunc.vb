' ต.80 ->ต.81
'------------------------------------------------------------------------------
'clsFunc.vb
' - Class Function for Convert.Function
'   1. เลขฐาน 16 <=> เลขฐาน 2
'       1.1 Func  HexToInt   : เปลี่ยน Hex Str เป็น Int
'       1.2 Func  HexSubInt  : เปลี่ยน Hex Str Sub ส่วน เป็น Int
'       1.3 Func  HexSubIntStr  : เปลี่ยน Hex Str Sub ส่วน เป็น Int Str
'       1.4 Func  UInt16ToHex  : เปลี่ยน UInt16 เป็น Hex Str
'       1.5 Sub   IntToHex   : เปลี่ยน Int เป็น Hex Str
'       1.6 Sub   BytToHex   : เปลี่ยน Byte เป็น Hex Str
'       1.7 Sub   BolToHex   : เปลี่ยน Boolean เปลี่ยน Hex Str
'       1.8 Func  HexSubByte  : เปลี่ยน Hex Str sub ส่วนเป็น Byte
'   2. เลขฐาน 16 <=> Char
'       2.1 Func  HexToStr   : เปลี่ยน Hex Str เป็น Str ที่สื่อความหมายได้
'       2.2 Func  HexSubStr  : เปลี่ยน Hex Str Sub ส่วน เป็น Str
'       2.3 Sub   StrToHex   : เปลี่ยน Str เป็น Hex Str
'   3 เลขฐาน 16 <=> เลขฐาน 10  
'       3.1 Func  HexSubSng     : เปลี่ยน Hex Str Sub ส่วน เป็น Single
'       3.2 Sub   UIntToHex     : เปลี่ยน UInt32 เป็น Hex Str
'       3.3 Func  HexSubUInt      : เปลี่ยน Hex Str เป็น UInt32
'       3.4 Func  HexSubUlng   : เปลี่ยน Hex Str เป็น Ulng
'   4. Function for Class Date Time
'       4.1 Func StrDateToDate   : เปลี่ยน Str "23/08/2000" เป็น Date(2000,08,23)
'       4.2 HexSubTimeSpan    : แปลง Hex Str Sub ส่วนเป็น TimeSpan
'       4.3 HexSubTimeSpan    : เปลี่ยน Hex Str Sub ส่วนเป็น TimeSpan แล้ว บวกกับ m_minDate
'           เพื่อให้ได้เวลาจริง
'       4.4 Func  HexSubDate    : เปลี่ยน Hex Str sub ส่วนเป็น Date
'   5 อื่นๆ
'       5.1 Func CheckSum     
'------------------------------------------------------------------------------
Public Class clsFunc

    ''' <summary>
    ''' Characters EnCodeStr turns into "%XX" escapes; '%' itself is included so encoded text
    ''' decodes back without ambiguity, and DeCodeStr searches for the same set.
    ''' </summary>
    Public Shared ReadOnly arrChrEnCode() As Char = _
    {"%"c, "["c, "]"c, " "c, "="c}
#Region "1. เลขฐาน 16 <=> เลขฐาน 2"

#Region "1.1 HexToInt   : เปลี่ยน Hex Str เป็น Int"
    '------------------------------------------------------------------------------
    'HexToInt
    '- ใช้เพื่อเปลี่ยน Hex Str เป็น Int
    '------------------------------------------------------------------------------
    Public Shared Function HexToInt(ByVal strIn As String) As Integer
        ' Accepts only bare hex digits, with no "0x" or "&H"; eight digits with the top bit set
        ' come back negative, so "FFFFFFFF" gives -1, and more than eight digits overflows.
        Return Integer.Parse(strIn, System.Globalization.NumberStyles.HexNumber)
    End Function
#End Region

#Region "1.4 UInt16ToHex  : เปลี่ยน UInt16 เป็น Hex Str"
    '------------------------------------------------------------------------------
    'UInt16ToHex
    '- ใช้เพื่อเปลี่ยน UInt16 เป็น Hex Str ตามจำนวนหลักที่กำหนด
    '------------------------------------------------------------------------------
    Public Shared Function UInt16ToHex(ByVal val As UInt16, ByVal numOfHex As Integer) As String
        Dim strHex As String
        ' Base-16 conversion gives lowercase digits without leading zeros, hence the upper-casing
        ' and padding; PadLeft never truncates, so a value needing more digits than numOfHex comes
        ' back longer. Example: 0x1A with numOfHex 4 gives "001A".
        strHex = Convert.ToString(val, 16)
        strHex = strHex.ToUpper
        strHex = strHex.PadLeft(numOfHex, "0"c)
        Return strHex
    End Function
#End Region

#Region "1.2 HexSubInt  : เปลี่ยน Hex Str Sub ส่วน เป็น Int"
    '------------------------------------------------------------------------------
    'HexSubInt
    '- ใช้เพื่อเปลี่ยน Hex Str Sub ส่วน เป็น Int
    '- Param - strIn   : Hex Str
    '           - start    : ลำดับ Byte ที่เริ่มต้นตัดส่วน 0,1,2,3
    '           - lenght  : จำนวน Byte ที่Sub ส่วนจาก start ออกมา
    '------------------------------------------------------------------------------
    Public Shared Function HexSubInt(ByVal strIn As String _
    , ByVal start As Integer, ByVal length As Integer) As Integer
        Dim strSub As String
        ' Offsets are in bytes, two hex characters each: for "0A0B0C0D" with start 1 and length 2
        ' the slice is "0B0C", which parses to 2828. A slice running past the end throws
        ' ArgumentOutOfRangeException.
        strSub = strIn.Substring(start * 2, length * 2)
        Return Integer.Parse(strSub, System.Globalization.NumberStyles.HexNumber)
    End Function
#End Region

    Public Shared Function StrDateToDate(ByVal strShortDate As String) As Date
        ' Expects day/month/year order: "23/08/2000" splits into 23, 08 and 2000 and becomes 23
        ' August 2000. Splitting on space too leaves any trailing time part unused; fewer than
        ' three parts throws IndexOutOfRangeException.
        Dim arrStr() As String = strShortDate.Split(New Char() {"/"c, " "c})
        StrDateToDate = New Date(Integer.Parse(arrStr(2)) _
        , Integer.Parse(arrStr(1)), Integer.Parse(arrStr(0)))
    End Function

    Public Shared Function StrTimeToDate(ByVal strShortDate As String, _
    ByVal Provider As System.IFormatProvider, ByVal MinDate As Date) As Date
        Dim dtmTime As Date
        ' Only hour, minute and second of the parsed value are kept and added to MinDate; its date
        ' part and fractions of a second are dropped, so "14:05:09" with a MinDate at midnight
        ' gives that day at 14:05:09.
        dtmTime = Date.Parse(strShortDate, Provider)
        StrTimeToDate = MinDate _
        + New TimeSpan(dtmTime.Hour, dtmTime.Minute, dtmTime.Second)
    End Function

#Region "1.8 HexSubByte: เปลี่ยน Hex Str Sub ส่วนเป็น Byte"
    '------------------------------------------------------------------------------
    'HexSubByte
    '- ใช้เพื่อเปลี่ยน Hex Str Sub ส่วนเป็น Byte
    '- Param - strIn   : Hex Str
    '           - start    : ลำดับ Byte ที่เริ่มต้นตัดส่วน 0,1,2,3
    '           - lenght  : จำนวน Byte ที่Sub ส่วนจาก start ออกมา
    '------------------------------------------------------------------------------
    Public Shared Function HexSubByte(ByVal strIn As String _
    , ByVal start As Integer, ByVal length As Integer) As Byte
        Dim strSub As String
        strSub = strIn.Substring(start * 2, length * 2)
        ' Byte.Parse rejects values above FF, so a two-byte slice such as "0102" throws
        ' OverflowException, while "0001" still parses as 1.
        Return Byte.Parse(strSub, System.Globalization.NumberStyles.HexNumber)
    End Function
#End Region

#Region "1.4 HexSubUlng   : เปลี่ยน Hex Str sub ส่วน เป็น ULong"
    '------------------------------------------------------------------------------
    'HexSubUlng
    '- ใช้เพื่อเปลี่ยน Hex Str Sub ส่วน เป็น Ulng
    '------------------------------------------------------------------------------
    Public Shared Function HexSubUlng(ByVal strIn As String _
    , ByVal start As Integer, ByVal length As Integer) As ULong
        Dim strSub As String
        strSub = strIn.Substring(start * 2, length * 2)
        ' Up to 8 bytes (16 hex characters) fit; a longer slice overflows.
        Return ULong.Parse(strSub, System.Globalization.NumberStyles.HexNumber)
    End Function
#End Region

#Region "1.5 HexSubUInt   : เปลี่ยน Hex Str sub ส่วน เป็น UInt"
    '------------------------------------------------------------------------------
    'HexSubUInt
    '- ใช้เพื่อเปลี่ยน Hex Str sub ส่วน เป็น UInt
    '------------------------------------------------------------------------------
    Public Shared Function HexSubUInt(ByVal strIn As String _
    , ByVal start As Integer, ByVal length As Integer) As UInteger
        Dim strSub As String
        strSub = strIn.Substring(start * 2, length * 2)
        ' Up to 4 bytes fit; unlike HexSubInt, "FFFFFFFF" gives 4294967295 rather than -1.
        Return UInteger.Parse(strSub, System.Globalization.NumberStyles.HexNumber)
    End Function
#End Region

#Region "1.8 HexSubUShort   : เปลี่ยน Hex Str sub ส่วน เป็น UShort"
    '------------------------------------------------------------------------------
    'HexSubUShort
    '------------------------------------------------------------------------------
    Public Shared Function HexSubUShort(ByVal strIn As String _
    , ByVal start As Integer, ByVal length As Integer) As UInt16
        Dim strSub As String = strIn.Substring(start * 2, length * 2)
        ' Up to 2 bytes fit; a longer slice overflows.
        Return UInt16.Parse(strSub, System.Globalization.NumberStyles.HexNumber)
    End Function
#End Region

#Region "1.7 HexSubIntStr : เปลี่ยน Hex Str Sub ส่วน เป็น Int Str"
    '------------------------------------------------------------------------------
    'HexSubIntStr
    '- ใช้เพื่อเปลี่ยน Hex Str Sub ส่วน เป็น Int Str
    '- Method Convert << HexSubInt(strIn,start,length)
    '- Param - strIn   : Hex Str
    '           - start    : ลำดับ Byte ที่เริ่มต้นตัดส่วน 0,1,2,3
    '           - lenght  : จำนวน Byte ที่Sub ส่วนจาก start ออกมา
    '------------------------------------------------------------------------------
    Public Shared Function HexSubIntStr(ByVal strIn As String _
    , ByVal start As Integer, ByVal length As Integer) As String
        ' Decimal text of the HexSubInt result: a slice "0B0C" gives "2828".
        Return HexSubInt(strIn, start, length).ToString
    End Function
#End Region

#Region "1.8 IntToHex  : เปลี่ยน Int เป็น Hex Str"
    '------------------------------------------------------------------------------
    'IntToHex
    '- ใช้เพื่อเปลี่ยน Int เป็น Hex Str
    '- Method Convert << Convert.ToString
    '------------------------------------------------------------------------------
    Public Shared Function IntToHex(ByVal val As Integer) As String
        Dim strHex As String
        ' For a negative value base-16 conversion yields the 32-bit two's-complement form, so -1
        ' gives "FFFFFFFF"; padding only lengthens shorter non-negative results, so 255 gives
        ' "000000FF".
        strHex = Convert.ToString(val, 16)
        strHex = strHex.ToUpper
        strHex = strHex.PadLeft(8, "0"c)
        Return strHex
    End Function
#End Region

    Public Shared Function UIntToHex(ByVal val As UInteger) As String
        ' BitConverter returns bytes in machine order; walking from the last index down gives most
        ' significant first on a little-endian machine, so 0x12345678 gives "12345678". Each byte
        ' is padded to two digits, making the result always 8 characters.
        Dim bytArr() As Byte = BitConverter.GetBytes(val)
        Dim strRet As String = ""
        For i As Integer = bytArr.GetUpperBound(0) To 0 Step -1
            strRet &= Hex(bytArr(i)).PadLeft(2, "0"c)
        Next
        Return strRet
    End Function

#Region "1.9 UShortToHex  : เปลี่ยน UInt16 เป็น Hex Str"
    '------------------------------------------------------------------------------
    'UShortToHex
    '- ใช้เพื่อเปลี่ยน UInt16 เป็น Hex Str 4 หลัก
    '- Method Convert << Convert.ToString
    '------------------------------------------------------------------------------
    Public Shared Function UShortToHex(ByVal val As UInt16) As String
        Dim strHex As String
        strHex = Convert.ToString(val, 16)
        strHex = strHex.ToUpper
        ' At least four digits: 0x1A gives "001A".
        strHex = strHex.PadLeft(4, "0"c)
        Return strHex
    End Function
#End Region

#Region "1.10 BytToHex  : เปลี่ยน Byte เป็น Hex Str"
    '------------------------------------------------------------------------------
    'BytToHex
    '- ใช้เพื่อเปลี่ยน Byte เป็น Hex Str
    '- Method Convert << Convert.ToString
    '------------------------------------------------------------------------------
    Public Shared Function BytToHex(ByVal bytVal As Byte) As String
        Dim strHex As String
        strHex = Convert.ToString(bytVal, 16)
        strHex = strHex.ToUpper
        ' Two digits per byte, so 10 gives "0A"; StrToHex and DateTimeToStr build their output
        ' from this.
        strHex = strHex.PadLeft(2, "0"c)
        Return strHex
    End Function
#End Region

#Region "2.6 BolToHex   : เปลี่ยน Boolean เป็น HexStr"
    '------------------------------------------------------------------------------
    'BolToHex
    '- ใช้เพื่อเปลี่ยน Boolean เป็น Hex Str
    '------------------------------------------------------------------------------
    Public Shared Function BolToHex(ByVal bolVal As Boolean) As String
        ' One byte in hex: False is "00", True is "01".
        If bolVal = False Then
            Return "00"
        Else
            Return "01"
        End If
    End Function

#End Region

#Region "1.a BytToHex   : เปลี่ยน Byte เป็น Hex Str ตามจำนวนหลัก"
    '------------------------------------------------------------------------------
    'BytToHex
    '- ใช้เพื่อเปลี่ยน Byte เป็น Hex Str ตามจำนวนหลักที่กำหนด
    '- Method Convert << Convert.ToString
    '------------------------------------------------------------------------------
    Public Shared Function BytToHex(ByVal bytVal As Byte, ByVal numOfHex As Integer) As String
        Dim strHex As String
        strHex = Convert.ToString(bytVal, 16)
        strHex = strHex.ToUpper
        strHex = strHex.PadLeft(numOfHex, "0"c)
        Return strHex
    End Function
#End Region

#End Region

#Region "2. เลขฐาน 16 <=> Char"

#Region "2.1 HexToStr   : เปลี่ยน Hex Str เป็น Str"
    '------------------------------------------------------------------------------
    'HexToStr
    '- ใช้เพื่อเปลี่ยน Hex Str เป็น Str
    '- Byte ที่เป็น 0 จะถือว่าเป็น จุดสิ้นสุด
    '------------------------------------------------------------------------------
    Public Shared Function HexToStr(ByVal strIn As String) As String
        Dim intCnt As Integer
        Dim intUpp As Integer
        Dim bytVal As UInt16
        Dim strMessage As String = ""
        intUpp = strIn.Length
        For intCnt = 0 To intUpp - 1 Step 2
            ' Two characters per step, so an odd-length input throws on the last step. The first
            ' 00 byte ends the text and the rest is ignored: "41420043" gives "AB". Each byte
            ' becomes the character with the same code, 0 to 255.
            bytVal = Convert.ToUInt16(strIn.Substring(intCnt, 2), 16)
            If bytVal = 0 Then Exit For
            strMessage &= Char.ConvertFromUtf32(CInt(bytVal))
        Next
        Return strMessage
    End Function
#End Region

#Region "2.2 HexSubStr   : เปลี่ยน HexStr  sub ส่วน เป็น Str"
    '------------------------------------------------------------------------------
    'HexSubStr
    '- ใช้เพื่อเปลี่ยน Hex Str Sub ส่วน เป็น Str
    '- ใช้เป็นตัววนจนครบจำนวน Length
    '------------------------------------------------------------------------------
    Public Shared Function HexSubStr(ByVal strIn As String _
    , ByVal start As Integer, ByVal length As Integer) As String
        Dim intCnt As Integer
        Dim intUpp As Integer
        Dim uintVal As UInteger
        Dim strMessage As String = ""
        ' The slice is cut by byte offsets first; characters come from Chr, which for codes above
        ' 127 depends on the current code page rather than mapping each byte to the same code as
        ' HexToStr does.
        strIn = strIn.Substring(start * 2, length * 2)
        intUpp = strIn.Length
        For intCnt = 0 To intUpp - 1 Step 2
            ' Val with the "&H" prefix reads the pair as hex; a 00 byte stops decoding, which
            ' removes the 00 padding StrToHex appends.
            uintVal = CUInt(Val("&H" & strIn.Substring(intCnt, 2)))
            If uintVal = 0 Then Exit For
            strMessage &= Chr(CInt(uintVal))
        Next
        Return strMessage
    End Function
#End Region

#Region "2.3 StrToHex   : เปลี่ยน Str เป็น Hex Str"
    '------------------------------------------------------------------------------
    'StrToHex
    '- ใช้เพื่อเปลี่ยน Str เป็น Hex Str
    '------------------------------------------------------------------------------
    Friend Shared Function StrToHex(ByVal strIn As String, ByVal numOfStr As Integer) As String
        Dim intCnt As Integer, intUpp As Integer
        Dim strTemp As String = ""
        intUpp = strIn.Length
        ' Text longer than numOfStr is cut and shorter text is padded on the right with '0' to
        ' exactly numOfStr * 2 digits: "AB" with numOfStr 4 gives "41420000", and the padding
        ' decodes as 00 bytes, which HexToStr and HexSubStr treat as the end.
        If intUpp > numOfStr Then intUpp = numOfStr
        For intCnt = 0 To intUpp - 1
            ' Asc gives the character's code in the current code page, and CByte then requires it
            ' to fit in one byte.
            strTemp &= BytToHex(CByte(Asc(strIn.Substring(intCnt, 1))))
        Next
        strTemp = strTemp.PadRight(numOfStr * 2, "0"c)
        Return strTemp
    End Function
#End Region

#End Region

#Region "3. Function for Converting Single Data Type"

#Region "3.1 HexSubSng   : เปลี่ยน Hex Str Sub เป็น Single"
    '------------------------------------------------------------------------------
    'HexSubSng
    '- ใช้เพื่อเปลี่ยน Hex เป็น Single Value
    '- Method Convert << HexToSng(Hex Str)
    '------------------------------------------------------------------------------

    Public Shared Function Split(ByVal hexValue As String, _
        ByVal Start As Integer, ByVal Length As Integer) As String

        ' Byte-offset slice used by HexSubSng: start 1 and length 4 take characters 2 through 9.
        Return hexValue.Substring(Start * 2, Length * 2)

    End Function

    Public Shared Function HexSubSng(ByVal hexValue As String, _
        ByVal Start As Integer, ByVal Length As Integer) As Single

        ' Decodes the slice as a single stored most significant byte first; a slice "3F800000"
        ' gives 1.0.
        Return HexToSng(Split(hexValue, Start, Length))

    End Function
#End Region

#Region "3.2 HexSubTimeSpanHMS   : เปลี่ยน Hex Str Sub ส่วนเป็น TimeSpan"
    '------------------------------------------------------------------------------
    'HexSubTimeSpanHMS
    '- ใช้เพื่อเปลี่ยน Hex Str ให้เป็น TimeSpan (ชั่วโมง นาที วินาที)
    '------------------------------------------------------------------------------

    Public Shared Function HexSubTimeSpanHMS(ByVal hexValue As String, _
        ByVal Start As Integer, ByVal Length As Integer) As TimeSpan

        Dim tmpHex As String = hexValue.Substring(Start * 2, Length * 2)

        ' The slice gives hour, minute and second, one byte each in that order, so "0A1E05" gives
        ' 10:30:05. The buffer holds three bytes, so a length above 3 throws
        ' IndexOutOfRangeException and a shorter length leaves the missing parts at 0.
        Dim arrByt(2) As Byte
        Dim i As Integer = 0
        Dim j As Integer = 0

        For i = 0 To tmpHex.Length - 1 Step 2
            arrByt(j) = Byte.Parse(tmpHex(i) & tmpHex(i + 1), Globalization.NumberStyles.HexNumber)
            j += 1
        Next

        Return New TimeSpan(arrByt(0), arrByt(1), arrByt(2))

    End Function

    Public Shared Function HexSubTimeSpanHMSToDate(ByVal hexValue As String, _
        ByVal Start As Integer, ByVal Length As Integer, ByVal minDate As Date) As Date
        ' Adds the decoded duration to minDate, so a minDate at midnight yields that day's clock
        ' time; an hour byte of 25 rolls into the next day.
        Return minDate + HexSubTimeSpanHMS(hexValue, Start, Length)
    End Function

#End Region

#Region "3.2 HexSubTimeHM   : เปลี่ยน Hex Str Sub ส่วน เป็น TimeHM"
    '------------------------------------------------------------------------------
    'HexSubTimeHM
    '- ใช้เพื่อเปลี่ยน Hex Str Sub ส่วน เป็น TimeHM
    '------------------------------------------------------------------------------

    Public Shared Function HexSubTimeSpanHM(ByVal hexValue As String, _
        ByVal Start As Integer, ByVal Length As Integer) As TimeSpan

        Dim tmpHex As String = hexValue.Substring(Start * 2, Length * 2)

        ' Two bytes, hour then minute, with seconds fixed at 0: "0A1E" gives 10:30:00; a length
        ' above 2 throws IndexOutOfRangeException.
        Dim arrByt(1) As Byte
        Dim i As Integer = 0
        Dim j As Integer = 0

        For i = 0 To tmpHex.Length - 1 Step 2
            arrByt(j) = Byte.Parse(tmpHex(i) & tmpHex(i + 1), Globalization.NumberStyles.HexNumber)
            j += 1
        Next

        Return New TimeSpan(arrByt(0), arrByt(1), 0)

    End Function

    Public Shared Function HexSubTimeSpanHMToDate(ByVal hexValue As String, _
        ByVal Start As Integer, ByVal Length As Integer, ByVal minDate As Date) As Date
        ' Hour-minute counterpart of HexSubTimeSpanHMSToDate.
        Return minDate + HexSubTimeSpanHM(hexValue, Start, Length)
    End Function

#End Region

#End Region

#Region "4. Function for Class Date Time"

#Region "4.2 HexSubDate   : เปลี่ยน Hex Str Sub ส่วน เป็น Date"
    '------------------------------------------------------------------------------
    'HexSubDate
    '- ใช้เพื่อเปลี่ยน Hex Str Sub ส่วน เป็น Date
    '------------------------------------------------------------------------------

    Public Shared Function HexSubDate(ByVal hexValue As String, _
        ByVal Start As Integer, ByVal Length As Integer) As Date


        Dim tmpHex As String = hexValue.Substring(Start * 2, Length * 2)

        ' Expects the 10-byte layout DateTimeToStr writes for the DateTime format: second, minute,
        ' hour, day, day of week, two bytes of day of year, month, two bytes of year. Day of week
        ' and day of year are read but not used.
        Dim arrByt(9) As Byte
        Dim i As Integer = 0
        Dim j As Integer = 0

        For i = 0 To tmpHex.Length - 1 Step 2
            arrByt(j) = Byte.Parse(tmpHex(i) & tmpHex(i + 1), Globalization.NumberStyles.HexNumber)
            j += 1
        Next

        ' The year arrives high byte first; reversing bytes 8 and 9 lets BitConverter.ToUInt16
        ' read it on a little-endian machine, so "07D0" becomes D0 07 and reads as 2000.
        Array.Reverse(arrByt, 8, 2)

        ' Out-of-range parts such as month 0 or hour 24 make the Date constructor throw
        ' ArgumentOutOfRangeException.
        Return New Date(BitConverter.ToUInt16(arrByt, 8), _
        arrByt(7), _
        arrByt(3), _
        arrByt(2), _
        arrByt(1), _
        arrByt(0))

    End Function

#End Region

#Region "4.2 HexSubDateYMD   : เปลี่ยน Hex Str Sub ส่วน เป็น Date YMD"
    '------------------------------------------------------------------------------
    'HexSubDateYMD
    '- ใช้เพื่อเปลี่ยน Hex Str Sub ส่วน เป็น Date YMD
    '------------------------------------------------------------------------------

    Public Shared Function HexSubDateYMD(ByVal hexValue As String, _
        ByVal Start As Integer, ByVal Length As Integer) As Date

        Dim tmpHex As String = hexValue.Substring(Start * 2, Length * 2)

        ' Three bytes, day, month and year minus 2000, the layout DateTimeToStr writes for Date_:
        ' "170800" gives 23 August 2000.
        Dim arrByt(2) As Byte
        Dim i As Integer = 0
        Dim j As Integer = 0

        For i = 0 To tmpHex.Length - 1 Step 2
            arrByt(j) = Byte.Parse(tmpHex(i) & tmpHex(i + 1), Globalization.NumberStyles.HexNumber)
            j += 1
        Next

        Return New Date(CInt(arrByt(2)) + 2000, arrByt(1), arrByt(0))


    End Function

#End Region

#Region "CalendaPC"
    '------------------------------------------------------------------------------
    'CalendaPC
    '- Method for Get Calenda from PC as Enum of clsFunc
    '- Typical Math that Use 'CalendaPC
    '   << clsFunc.Calenda = clsFunc.CalendaPC()
    'Return : Type of Calenda
    'Used At : ConvertCalenda
    '------------------------------------------------------------------------------
    Public Shared Function CalendaPC() As enmCalenda
        ' Gregorian maps to Christian and Thai Buddhist to Buddhist; any other calendar on the
        ' current culture falls back to Christian.
        If TypeOf (System.Globalization.DateTimeFormatInfo.CurrentInfo.Calendar) _
        Is System.Globalization.GregorianCalendar Then
            'Return = Christian 2000
            Return enmCalenda.Christian
        ElseIf TypeOf (System.Globalization.DateTimeFormatInfo.CurrentInfo.Calendar) _
        Is System.Globalization.ThaiBuddhistCalendar Then
            'Return = Buddhist 2543
            Return enmCalenda.Buddhist
        Else
            'Return = Christian 2000
            Return enmCalenda.Christian
        End If

    End Function
#End Region

#Region "ConvertCalenda"
    '------------------------------------------------------------------------------
    'ConvertCalenda & Define Calenda
    '- Define code of Calenda
    '   >  0 = System : Use CalendaPC
    '   >  1 = Buddhist
    '   >  2 = Christian
    '- Func - Convert Calenda
    '   - Convert Calenda to Calenda that was define.
    '   - If CalendaIn or CalendaOut = System, Func will use Calenda from CalendaPC.
    '   - Buddhist <-> Christian : +/- 543 Years
    '------------------------------------------------------------------------------
    Public Enum enmCalenda
        System = 0
        Buddhist = 1
        Christian = 2
    End Enum

    Public Shared Function ConvertCalenda(ByVal dtmInput As Date, _
    Optional ByVal CalendaIn As enmCalenda = enmCalenda.Christian, _
    Optional ByVal CalendaOut As enmCalenda = enmCalenda.System) As Date
        'Case 1 : Find out Calenda of Input and Output
        If CalendaOut = enmCalenda.System Then CalendaOut = CalendaPC()
        ' System is resolved through CalendaPC on both sides first, so the Select below sees only
        ' Buddhist or Christian; with the defaults, a Christian date is converted to whatever
        ' calendar the PC uses.
        If CalendaIn = enmCalenda.System Then CalendaIn = CalendaPC()

        'Case 2 : Converting Data Value
        Select Case CalendaOut
            ' Only a real change of calendar shifts the year, so 1 January 2000 Christian becomes
            ' 1 January 2543 Buddhist and -543 takes it back. 29 February lands on 28 February
            ' when the target year is not a leap year, so that day does not round-trip exactly.
            Case enmCalenda.Christian
                If CalendaIn = enmCalenda.Buddhist Then
                    dtmInput = DateAdd(DateInterval.Year, -543, dtmInput)
                End If
            Case enmCalenda.Buddhist
                If CalendaIn = enmCalenda.Christian Then
                    dtmInput = DateAdd(DateInterval.Year, 543, dtmInput)
                End If
        End Select

        Return dtmInput

    End Function
    
#End Region

#End Region

#Region "5 อื่นๆ"

#Region "5.1 CheckSum     : คำนวณ CheckSum"
    '------------------------------------------------------------------------------
    'CheckSum
    '- ใช้ในการคำนวน CheckSum
    '- Parameter : Data
    '   - strInput : Hexadecimal value as String ex.1234567890ABCDEF
    '   ** Note : CheckSum Func don't Check Format of the Strings"  
    'Return: CheckSum 2 digit
    '------------------------------------------------------------------------------

    Public Shared Function CheckSum(ByVal strInput As String) As String

        Dim intInput As Integer
        Dim intSum As Integer = 0
        ' An odd-length input gets a leading zero: "123" is summed as "0123".
        If (strInput.Length Mod 2 = 1) Then strInput = ("0" & strInput)
        Dim intLoop As Integer = CInt(strInput.Length / 2)
        For intCnt As Integer = 1 To intLoop
            ' Adds each byte's value; a pair that is not valid hex makes Convert.ToInt32 throw
            ' FormatException.
            intInput = Convert.ToInt32(strInput.Substring((intCnt - 1) * 2, 2), 16)
            intSum = intInput + intSum
        Next
        ' Not intSum + 1 is the two's-complement negation, and its low eight bits are the
        ' checksum, so data plus checksum sums to a multiple of 256. Example: "0102" sums to 3,
        ' negation is -3, whose low byte is FD, returned as "FD".
        intInput = ((Not intSum) + 1)
        ' Padding matters only when the sum is 0: the negation is then 0, whose binary form "0"
        ' becomes "00000000" before the last eight bits are taken, giving "00".
        Dim strBinary As String = Convert.ToString(intInput, 2).PadLeft(8, "0"c)
        intInput = Convert.ToByte(strBinary.Substring(strBinary.Length - 8), 2)
        Return Hex(intInput).PadLeft(2, "0"c)

    End Function
#End Region

#End Region

#Region "FormatData Float to Hex"

    ''' <summary>
    ''' Reads up to four byte pairs in the order given, then reverses them because the hex is most
    ''' significant byte first while BitConverter reads machine order on a little-endian machine.
    ''' Any parse or length failure, including more than eight characters, is rethrown as
    ''' FormatException with the original as inner exception.
    ''' </summary>
    Public Shared Function HexToSng(ByVal hexValue As String) As Single

        Try
            Dim singleByte(3) As Byte
            Dim i As Integer = 0
            Dim j As Integer = 0
            For i = 0 To hexValue.Length - 1 Step 2
                singleByte(j) = Byte.Parse(hexValue(i) & hexValue(i + 1), Globalization.NumberStyles.HexNumber)
                j += 1
            Next
            Array.Reverse(singleByte)
            Return BitConverter.ToSingle(singleByte, 0)
        Catch ex As Exception
            Throw New FormatException("The supplied hex value is either empty or in an incorrect format. " & _
                                      "Use the following format: 00000000", ex)
        End Try

    End Function

    Public Shared Function SngToHex(ByVal SngValue As Single) As String
        ' Inverse of HexToSng: bytes are written from the last index down, so 1.0 gives
        ' "3F800000", always 8 characters.
        Dim bytArr() As Byte = BitConverter.GetBytes(SngValue)
        Dim strRet As String = ""
        For i As Integer = bytArr.GetUpperBound(0) To 0 Step -1
            strRet &= Hex(bytArr(i)).PadLeft(2, "0"c)
        Next
        Return strRet
    End Function

    Public Shared Function StrSngToHex(ByVal strSng As String) As String
        ' Convert.ToSingle parses with the current culture, so the decimal separator follows the
        ' PC's settings.
        Dim sngVal As Single = Convert.ToSingle(strSng)
        StrSngToHex = SngToHex(sngVal)
    End Function

#Region "Format Date & Time and DateTime"

    ''' <summary>
    ''' Chooses the byte layout DateTimeToStr writes; HexSubDate, HexSubTimeSpanHMS/HM and
    ''' HexSubDateYMD read the same layouts back.
    ''' </summary>
    Enum enmFormatDateTime As Byte
        DateTime
        Date_
        Time
    End Enum

    Public Shared Function DateTimeToStr(ByVal dtmInput As Date, _
    ByVal FormatDateTime As enmFormatDateTime, Optional ByVal TmMode As String = "HMS") As String
        Dim strReturn As String = ""
        Select Case FormatDateTime
            Case enmFormatDateTime.DateTime
                ' DateTime layout, 10 bytes: second, minute, hour, day, day of week (Sunday is 0),
                ' day of year in 2 bytes, month, year in 2 bytes high byte first; for 23 August
                ' 2000 the output ends "0807D0".
                strReturn = BytToHex(CByte(dtmInput.Second))
                strReturn &= BytToHex(CByte(dtmInput.Minute))
                strReturn &= BytToHex(CByte(dtmInput.Hour))
                strReturn &= BytToHex(CByte(dtmInput.Day))
                strReturn &= BytToHex(CByte(dtmInput.DayOfWeek))
                strReturn &= UShortToHex(CUShort(dtmInput.DayOfYear))
                strReturn &= BytToHex(CByte(dtmInput.Month))
                strReturn &= UShortToHex(CUShort(dtmInput.Year))
            Case enmFormatDateTime.Time
                ' Time layout: hour and minute, plus second only when TmMode is exactly "HMS"; any
                ' other TmMode gives the 2-byte form HexSubTimeSpanHM reads.
                strReturn = BytToHex(CByte(dtmInput.TimeOfDay.Hours))
                strReturn &= BytToHex(CByte(dtmInput.TimeOfDay.Minutes))
                If TmMode = "HMS" Then strReturn &= BytToHex(CByte(dtmInput.TimeOfDay.Seconds))
            Case enmFormatDateTime.Date_
                strReturn = BytToHex(CByte(dtmInput.Day))
                strReturn &= BytToHex(CByte(dtmInput.Month))
                ' The year is one byte offset from 2000, so CByte throws OverflowException for
                ' years before 2000 or after 2255.
                strReturn &= BytToHex(CByte(dtmInput.Year - 2000))
        End Select
        Return strReturn
    End Function

#End Region

    ''' <summary>
    ''' Checks data that already ends with its CheckSum byte: the byte total must be 0 or end in
    ''' "00" in hex, that is a multiple of 256. "0102FD" sums to 256, hex "100", so the result is
    ''' True. intSum is an Object, so the addition and comparison are late-bound.
    ''' </summary>
    Public Shared Function TestCheckSum(ByVal strInput As String) As Boolean

        Dim intInput As Integer
        Dim intSum As Object = 0
        If (strInput.Length Mod 2 = 1) Then strInput = ("0" & strInput)
        Dim intLoop As Integer = CInt(strInput.Length / 2)
        For intCnt As Integer = 1 To intLoop
            intInput = Convert.ToInt32(strInput.Substring((intCnt - 1) * 2, 2), 16)
            intSum += intInput
        Next

        If intSum = 0 Then
            Return True
        Else
            Dim strSumHex As String = Convert.ToString(intSum, 16)
            If strSumHex.EndsWith("00") Then Return True
        End If
        Return False
    End Function

#End Region

#Region "Extra"

    Public Shared Function EnCodeStr(ByVal strIn As String) As String
        Dim Index As Integer = 0
        ' Each later search starts three characters past the hit because "%XX" now fills that
        ' spot; since '%' is in the set, starting earlier would find the escape's own '%' and
        ' encode it again. Example: "a b" becomes "a%20b".
        Index = strIn.IndexOfAny(arrChrEnCode, Index)
        If Index <> -1 Then ReplaceEnCode(strIn, Index)
        Do While Index <> -1
            Index = strIn.IndexOfAny(arrChrEnCode, Index + 3)
            If Index <> -1 Then ReplaceEnCode(strIn, Index)
        Loop
        Return strIn
    End Function

    Private Shared Sub ReplaceEnCode(ByRef strIn As String, ByVal index As Integer)
        Dim srtRep As String
        Dim chrCode As Char
        chrCode = strIn.Chars(index)
        ' Replaces one character of the caller's string with '%' and its code in at least two
        ' uppercase hex digits, so '=' becomes "%3D".
        srtRep = "%" & Hex(Asc(chrCode)).PadLeft(2, "0"c)
        strIn = strIn.Remove(index, 1)
        strIn = strIn.Insert(index, srtRep)
    End Sub

    Public Shared Function DeCodeStr(ByVal strIn As String) As String
        Dim Index As Integer = 0
        ' The first escape is found by '%', later ones by any character in arrChrEnCode, searching
        ' from just past the single character the previous escape decoded to, so a decoded '%' is
        ' not read as a new escape. Example: "a%20b" becomes "a b".
        Index = strIn.IndexOf("%"c)
        If Index <> -1 Then ReplaceDeCode(strIn, Index)
        Do While Index <> -1
            Index = strIn.IndexOfAny(arrChrEnCode, Index + 1)
            If Index <> -1 Then ReplaceDeCode(strIn, Index)
        Loop
        Return strIn
    End Function

    Private Shared Sub ReplaceDeCode(ByRef strIn As String, ByVal index As Integer)
        Dim chrCode As Char = Chr(0)
        ' Reads the two characters after index as hex and puts the single character Chr gives for
        ' that code in place of the three-character escape; fewer than two characters after index
        ' throws ArgumentOutOfRangeException.
        Dim code As Integer = Integer.Parse(strIn.Substring(index + 1, 2), Globalization.NumberStyles.HexNumber)
        chrCode = Chr(code)
        strIn = strIn.Remove(index, 3)
        strIn = strIn.Insert(index, chrCode)
    End Sub

#End Region

End Class
