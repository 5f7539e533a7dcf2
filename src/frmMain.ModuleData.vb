' Moves configuration between the form's controls, the shared data object (port settings, one
' analog input and two analog outputs), XML files and the connected module reached through
' SendCommand. SaveFile writes data as indented XML, and OpenFile parses every value from such a
' file before copying any of them into data. SetModAll packs each block as hex text and sends it
' in chunks through CropSendCommand, WriteModule follows that with a fixed command and reply
' check, and ReadModuleConfig reads the same blocks back at the same offsets. Delay pumps the
' message loop until a timer tick flips a tag, while a second timer steps a progress bar.
Imports System.Xml
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form Event Processing"
    ''' <summary>
    ''' Lets through only '.' (code 46), digits and backspace, and drops every other key.
    ''' </summary>
    Private Sub txtCps_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim KC As Integer = Asc(e.KeyChar)
        Select Case KC
            Case 46
                Return
            ' Keys.D0 to Keys.D9 are 48 to 57, the same values as Asc("0") to Asc("9"), so this
            ' enum range matches the digit characters; Keys.Back is 8, the backspace character.
            Case Keys.D0 To Keys.D9
                Return
            Case Keys.Back
                Return
            Case Else
                ' Setting KeyChar to Chr(0) swallows the key, so the character never reaches the
                ' text box.
                e.KeyChar = Chr(0)
        End Select
    End Sub

    ''' <summary>
    ''' Moves the selection off indexes 1, 9, 13, 17 and 25 to the next entry, so those entries
    ''' never stay selected; picking 9 ends at 10. The target indexes are not in the list, so
    ''' running this again leaves them as they are.
    ''' </summary>
    Private Sub cmbAiTypeChangeSelectedIndex()
        Select Case Me.cmbAiType.SelectedIndex
            Case 1
                Me.cmbAiType.SelectedIndex = 2
            Case 9
                Me.cmbAiType.SelectedIndex = 10
            Case 13
                Me.cmbAiType.SelectedIndex = 14
            Case 17
                Me.cmbAiType.SelectedIndex = 18
            Case 25
                Me.cmbAiType.SelectedIndex = 26
        End Select
    End Sub

    Private Sub cmbAo1Type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAo1Type.SelectedIndexChanged
        ' A picked type is set on the output (its setter resets the defaults), and the form shows them.
        If cmbAo1Type.SelectedIndex <> -1 AndAlso data.Ao1.TypeMode <> cmbAo1Type.SelectedIndex Then
            data.Ao1.TypeMode = cmbAo1Type.SelectedIndex
            RefreshControl(False, False)
        End If
        ' Index 0 is the disabled type, and its six editing controls are greyed. Any other index,
        ' including -1, falls to Case Else and enables them, and this runs even when data was not
        ' changed.
        Select Case cmbAo1Type.SelectedIndex
            Case 0 'Disable
                txtAo1Name.Enabled = False
                txtAo1Unit.Enabled = False
                nudAo1MaxIn.Enabled = False
                nudAo1MinIn.Enabled = False
                nudAo1Burn.Enabled = False
                nudAo1Point.Enabled = False
            Case Else
                txtAo1Name.Enabled = True
                txtAo1Unit.Enabled = True
                nudAo1MaxIn.Enabled = True
                nudAo1MinIn.Enabled = True
                nudAo1Burn.Enabled = True
                nudAo1Point.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' On Error Resume Next makes a failing step, such as Convert.ToByte on a value outside 0 to
    ''' 255, fall through to the next line instead of raising.
    ''' </summary>
    Private Sub nudAiPoint_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAiPoint.ValueChanged
        On Error Resume Next
        ' While the control's Tag holds "Edit", value changes return at once and never reach
        ' data.Ai.
        If nudAiPoint.Tag = "Edit" Then Return
        With data.Ai
            .Point = Convert.ToByte(nudAiPoint.Value)
            ' Both scale boxes are read back from data.Ai after Point is set, so they show text
            ' that follows the new Point.
            txtAiMaxScal.Text = .MaxScalStr
            txtAiMinScal.Text = .MinScalStr
        End With
    End Sub

#End Region

    Private Sub btnMonRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonRead.Click
        Try
            ' Menu and toolbar stay disabled while the read talks to the module, and Finally turns
            ' them back on even after an exception.
            MenuBar.Enabled = False
            Me.tspTool.Enabled = False
            ' A failed read leaves its own error in the status bar.
            If ReadMonitor() Then ShowTssl("Read input success.")
        Catch ex As Exception
            ShowTssl("Error! " & ex.ToString)
        Finally
            MenuBar.Enabled = True
            Me.tspTool.Enabled = True
        End Try
    End Sub

    Private Sub RefreshDisplay(ByVal RdMonSucess As Boolean)
        If RdMonSucess Then
            ' Only the input value is shown; the output values read by ReadMonitor are stored in
            ' data but not displayed here.
            txtAiValue.Text = data.Ai.ValueOldPointStr
        Else
            ' "-" replaces the last reading, so a failed read never leaves an old number on
            ' screen.
            txtAiValue.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when both reads answer. If the first read fails, the output values are
    ''' left as they were. If only the second fails, data.Ai.Value is already updated but the
    ''' display shows "-".
    ''' </summary>
    Public Function ReadMonitor() As Boolean
        Dim strResult As String
        Try
            strResult = ""
            ' The command text is four hex digits of start address followed by four of count, the
            ' layout CropSendCommand also builds, so this asks for 4 units at 0x0100; an empty
            ' reply means failure.
            strResult = SendCommand("R", "01000004", -1, -1)
            If strResult <> "" Then
                data.Ai.Value = clsFunc.HexSubSng(strResult, 0, 4)
            Else
                RefreshDisplay(False)
                Return False
            End If


            ' Eight units from 0x0A00 carry both outputs back to back: Ao1 is parsed from offset 0
            ' and Ao2 from offset 4, four units each.
            strResult = SendCommand("R", "0A000008", -1, -1)
            If strResult <> "" Then
                data.Ao1.Value = clsFunc.HexSubSng(strResult, 0, 4)
                data.Ao2.Value = clsFunc.HexSubSng(strResult, 4, 4)
                RefreshDisplay(True)
                Return True
            Else
                RefreshDisplay(False)
                Return False
            End If
        Catch ex As Exception
            ShowTssl("Error! Func ReadMonitor : " & ex.ToString)
            RefreshDisplay(False)
            Return False
        End Try
    End Function

#Region "Save File"
    ''' <summary>
    ''' Writes one element holding only text, as &lt;strElement&gt;strText&lt;/strElement&gt;;
    ''' WriteString escapes characters such as &amp; and &lt; in the text.
    ''' </summary>
    Private Sub AddXmlNode(ByVal xml_text_writer As XmlTextWriter, ByVal strElement As String, ByVal strText As String)
        xml_text_writer.WriteStartElement(strElement)
        xml_text_writer.WriteString(strText)
        xml_text_writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Writes the fixed file at PathInitialFile without a dialog. It holds a Common block (model
    ''' string, FileType InitialFile, Version 2.0) and the port settings from port, including
    ''' connection type, comm and timeout. Non-string values reach AddXmlNode through VB's implicit
    ''' conversion to text.
    ''' </summary>
    Private Function SaveInitialFile() As Boolean
        Try
            Dim objXmlFile As XmlTextWriter = Nothing
            ' If the writer cannot be created (bad path, no access), the exception goes to the
            ' outer Catch; the inner Finally is never reached, so Close is not called on Nothing.
            objXmlFile = New XmlTextWriter(PathInitialFile, System.Text.Encoding.UTF8)
            Try
                objXmlFile.Formatting = Formatting.Indented
                objXmlFile.Indentation = 4
                objXmlFile.WriteStartDocument(True)
                objXmlFile.WriteStartElement("ZALDEDOR")
                objXmlFile.WriteStartElement("Common")
                AddXmlNode(objXmlFile, "Model", "SC22")
                AddXmlNode(objXmlFile, "FileType", "InitialFile")
                AddXmlNode(objXmlFile, "Version", "2.0")

                objXmlFile.WriteEndElement() 'Common End
                '---------------------------------------------------------------
                With port
                    objXmlFile.WriteStartElement("PortCFG")

                    AddXmlNode(objXmlFile, "TypCon", .TypCon)
                    AddXmlNode(objXmlFile, "Comm", .Comm)
                    AddXmlNode(objXmlFile, "TMOut", .TMOut)

                    AddXmlNode(objXmlFile, "StationNo", .StationNo)
                    AddXmlNode(objXmlFile, "BaudRate", .BaudRate)
                    AddXmlNode(objXmlFile, "DataBit", .DataBit)
                    AddXmlNode(objXmlFile, "Parity", .Parity)
                    AddXmlNode(objXmlFile, "StopBit", .StopBit)
                    AddXmlNode(objXmlFile, "Protocol", .Protocol)

                    objXmlFile.WriteEndElement() 'PortCfg End
                End With

                objXmlFile.WriteEndElement() 'ZALDEDOR End
                ShowTssl("Successful. Save File complete.")
                Return True
            Catch ex As Exception
                ShowTssl("Error! Func SaveFile : " & ex.ToString)
                Return False
            Finally
                ' Close flushes and releases the file after success or after a failed write.
                ' Elements still open when it runs are closed by the writer.
                objXmlFile.Close()
            End Try
        Catch ex As Exception
            ShowTssl("Error! Func SaveFile : " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the full program configuration to a file picked in a save dialog. Common carries
    ''' FileType ProgramConfig and Version 2.3, and SystemConfig holds PortCFG, Ais with one Ai and
    ''' Aos with two Ao elements. Each channel element carries a BaseName attribute, which OpenFile
    ''' uses to find it. A cancelled dialog returns True, so callers see a cancel as no error.
    ''' </summary>
    Private Function SaveFile() As Boolean
        Try
            Dim objXmlFile As XmlTextWriter = Nothing

            FileSaveDialog.Filter = "SC22 ( *.xml )|*.xml"
            If FileSaveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                objXmlFile = New XmlTextWriter(FileSaveDialog.FileName, System.Text.Encoding.UTF8)
                Try
                    objXmlFile.Formatting = Formatting.Indented
                    objXmlFile.Indentation = 4
                    objXmlFile.WriteStartDocument(True)
                    objXmlFile.WriteStartElement("ZALDEDOR")
                    objXmlFile.WriteStartElement("Common")
                    AddXmlNode(objXmlFile, "Model", "SC22")
                    AddXmlNode(objXmlFile, "FileType", "ProgramConfig")
                    AddXmlNode(objXmlFile, "Version", "2.3")
                    objXmlFile.WriteEndElement() 'Common End
                    '---------------------------------------------------------------
                    objXmlFile.WriteStartElement("SystemConfig")
                    With data.PortConfig
                        objXmlFile.WriteStartElement("PortCFG")
                        AddXmlNode(objXmlFile, "StationNo", .StationNo.ToString)
                        ' Enum values become their numbers in text through VB's implicit String
                        ' conversion, and OpenFile depends on that when it reads them back with
                        ' Integer.Parse.
                        AddXmlNode(objXmlFile, "BaudRate", .BaudRate)
                        AddXmlNode(objXmlFile, "DataBit", .DataBit)
                        AddXmlNode(objXmlFile, "Parity", .Parity)
                        AddXmlNode(objXmlFile, "StopBit", .StopBit)
                        AddXmlNode(objXmlFile, "Protocol", .Protocol)

                        objXmlFile.WriteEndElement() 'PortCfg End
                    End With
                    '---------------------------------------------------------------
                    objXmlFile.WriteStartElement("Ais")
                    With data.Ai
                        objXmlFile.WriteStartElement("Ai")
                        ' Passing Nothing for prefix and namespace writes a plain, unprefixed
                        ' BaseName attribute.
                        objXmlFile.WriteAttributeString(Nothing, "BaseName", Nothing, "Ai1")
                        AddXmlNode(objXmlFile, "Order", .Order)
                        ' Type is stored in its Ouput coding, and OpenFile sets it back with the
                        ' same mode, so the saved number is only meaningful in that coding.
                        AddXmlNode(objXmlFile, "Type", .Type(clsAiData.enmTypeMode.Ouput))
                        AddXmlNode(objXmlFile, "Name", .Name)
                        AddXmlNode(objXmlFile, "Unit", .Unit)
                        AddXmlNode(objXmlFile, "Point", .[Point])
                        AddXmlNode(objXmlFile, "MaxIn", .MaxIn)
                        AddXmlNode(objXmlFile, "MinIn", .MinIn)
                        AddXmlNode(objXmlFile, "MaxScale", .MaxScal)
                        AddXmlNode(objXmlFile, "MinScale", .MinScal)

                        objXmlFile.WriteEndElement() 'Ai End
                    End With
                    objXmlFile.WriteEndElement() 'Ais End

                    '---------------------------------------------------------------
                    objXmlFile.WriteStartElement("Aos")
                    With data.Ao1
                        objXmlFile.WriteStartElement("Ao")
                        objXmlFile.WriteAttributeString(Nothing, "BaseName", Nothing, "Ao1")
                        AddXmlNode(objXmlFile, "Order", .Order)
                        AddXmlNode(objXmlFile, "Type", .Type(clsAoData.enmTypeMode.Ouput))
                        AddXmlNode(objXmlFile, "Name", .Name)
                        AddXmlNode(objXmlFile, "Unit", .Unit)
                        AddXmlNode(objXmlFile, "Point", .[Point])
                        AddXmlNode(objXmlFile, "MaxIn", .MaxIn)
                        AddXmlNode(objXmlFile, "MinIn", .MinIn)
                        AddXmlNode(objXmlFile, "MaxOut", .MaxOut)
                        AddXmlNode(objXmlFile, "MinOut", .MinOut)
                        ' BurnOut is saved in its Percent form, while module writes use the
                        ' Single_ form; OpenFile restores it as Percent.
                        AddXmlNode(objXmlFile, "BurnOut", .BurnOut(clsAoData.enmBurnType.Percent))
                        objXmlFile.WriteEndElement() 'Ao End
                    End With

                    With data.Ao2
                        objXmlFile.WriteStartElement("Ao")
                        objXmlFile.WriteAttributeString(Nothing, "BaseName", Nothing, "Ao2")
                        AddXmlNode(objXmlFile, "Order", .Order)
                        AddXmlNode(objXmlFile, "Type", .Type(clsAoData.enmTypeMode.Ouput))
                        AddXmlNode(objXmlFile, "Name", .Name)
                        AddXmlNode(objXmlFile, "Unit", .Unit)
                        AddXmlNode(objXmlFile, "Point", .[Point])
                        AddXmlNode(objXmlFile, "MaxIn", .MaxIn)
                        AddXmlNode(objXmlFile, "MinIn", .MinIn)
                        AddXmlNode(objXmlFile, "MaxOut", .MaxOut)
                        AddXmlNode(objXmlFile, "MinOut", .MinOut)
                        AddXmlNode(objXmlFile, "BurnOut", .BurnOut(clsAoData.enmBurnType.Percent))
                        objXmlFile.WriteEndElement() 'Ao End
                    End With
                    objXmlFile.WriteEndElement() 'Aos End

                    objXmlFile.WriteEndElement() 'SystemConfig End
                    objXmlFile.WriteEndElement() 'ZALDEDOR End
                    ShowTssl("Successful. Save File complete.")
                    Return True
                Catch ex As Exception
                    ShowTssl("Error! Func SaveFile : " & ex.ToString)
                    Return False
                Finally
                    objXmlFile.Close()
                End Try
            Else
                ShowTssl("Cancel by user.")
                Return True
            End If
        Catch ex As Exception
            ShowTssl("Error! Func SaveFile : " & ex.ToString)
            Return False
        End Try
    End Function
#End Region


#Region "Read File"
    ''' <summary>
    ''' Returns the text after "strProperty=" up to the next CrLf. For "A=1" &amp; vbCrLf &amp;
    ''' "Baud=9600" &amp; vbCrLf and property "Baud", the start is the index of "Baud=" plus 5, and
    ''' the result is "9600". The result is "" when the key is missing or no CrLf follows it, for
    ''' example on a last line with no line break.
    ''' </summary>
    Private Function RdMinor(ByVal strMinor As String, ByVal strProperty As String) As String
        Dim intIdxStart As Integer = 0
        Dim intIdxEnd As Integer = 0
        Dim intLnRead As Integer = 0
        Dim strResult As String = ""
        strProperty = strProperty & "="
        intIdxStart = strMinor.IndexOf(strProperty)
        If intIdxStart <> -1 Then
            intIdxStart = intIdxStart + strProperty.Length
            intIdxEnd = strMinor.IndexOf(vbCrLf, intIdxStart)
            If intIdxEnd <> -1 Then
                intLnRead = intIdxEnd - intIdxStart
                strResult = strMinor.Substring(intIdxStart, intLnRead)
            End If
        End If
        Return strResult
    End Function

    ''' <summary>
    ''' Returns Nothing on any load failure after reporting it, and OpenFile stops on that Nothing.
    ''' A parse error gets the "Invalid XML" message, while missing files or access errors report
    ''' the exception text.
    ''' </summary>
    Private Function LoadFileXML(ByVal filename As String) As Xml.XmlDocument
        Dim m_xmlDoc As New Xml.XmlDocument
        ' With no resolver set, the loader fetches no external DTDs or entities named by the file.
        m_xmlDoc.XmlResolver = Nothing
        Try
            m_xmlDoc.Load(filename)
            Return m_xmlDoc
        Catch ex As Xml.XmlException
            ShowTssl("Invalid XML File: " & filename)
            Return Nothing
        Catch ex As System.Exception
            ShowTssl("Error! Func LoadFileXML: " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' "//" finds the tag at any depth. The result is True only when the first match is an element,
    ''' and a missing node gives False without an exception, because TypeOf on Nothing is False.
    ''' </summary>
    Private Function IsAvaliableTag(ByVal xmlDoc As Xml.XmlNode, ByVal strTag As String) As Boolean

        Dim m_nocSelected As Xml.XmlNode = xmlDoc.SelectSingleNode("//" & strTag)
        If Not m_nocSelected Is Nothing And TypeOf (m_nocSelected) Is Xml.XmlElement Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Finds the first tag anywhere in the document, then walks each later tag as a direct child of
    ''' the previous one and returns the last one's text. ("ZALDEDOR", "Common", "Model") goes root,
    ''' Common, Model. A missing child returns Nothing, while a missing first tag or a single-tag
    ''' call returns "".
    ''' </summary>
    Private Function ReadTag(ByVal xmlDoc As Xml.XmlDocument, ByVal ParamArray strTags() As String) As String
        Dim strReader As New IO.StringWriter
        Dim m_nocSelected As Xml.XmlNode = xmlDoc.SelectSingleNode("//" & strTags(0))

        If Not m_nocSelected Is Nothing And TypeOf (m_nocSelected) Is Xml.XmlElement Then

            Dim intIndex As UInteger = 0
            Dim strTagItem As String

            For Each strTagItem In strTags
                If intIndex > 0 Then
                    Dim objNodeTemp As Xml.XmlNode
                    objNodeTemp = m_nocSelected.SelectSingleNode(strTags(intIndex))

                    If Not objNodeTemp Is Nothing And TypeOf objNodeTemp Is Xml.XmlElement Then
                        ' UBound is the last index: only the final tag's text is written, and
                        ' earlier tags just move the walk down one level.
                        If intIndex = UBound(strTags) Then
                            strReader.WriteLine(objNodeTemp.InnerText)
                        Else
                            m_nocSelected = objNodeTemp
                        End If
                    Else
                        strReader.Close()
                        Return Nothing
                    End If
                End If
                intIndex += 1
            Next
        End If
        strReader.Close()
        ' WriteLine added a line break after the text; Trim removes it together with any
        ' whitespace around the element text.
        Return strReader.ToString.Trim
    End Function

    ''' <summary>
    ''' File -> Open, the reverse of SaveFile. Every value is parsed before any reaches data, so a
    ''' cancel, a file of another model or kind, or a broken file returns False and leaves data as
    ''' it was.
    ''' </summary>
    Public Function OpenFile() As Boolean
        Try
            FileOpenDialog.Filter = "SC22 ( *.xml )|*.xml"
            If FileOpenDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                ShowTssl("Cancel by user.")
                Return False
            End If

            Dim loadData As XmlDocument = LoadFileXML(FileOpenDialog.FileName)
            If loadData Is Nothing Then Return False
            If Not IsAvaliableTag(loadData, "ZALDEDOR") Then
                ShowTssl("This file isn't Zaldedor File.")
                Return False
            End If
            If Not DataConfig.Model = ReadTag(loadData, "ZALDEDOR", "Common", "Model") Then
                ShowTssl("This file isn't compatible with " & DataConfig.Model & ".")
                Return False
            End If
            If Not ReadTag(loadData, "ZALDEDOR", "Common", "FileType") = "ProgramConfig" Then
                ShowTssl("This file isn't ProgramConfig.")
                Return False
            End If

            Dim loadPort As New PortConfig
            ' The array is passed whole as the ParamArray. EditArr then overwrites index 2 in
            ' place, so after the BaudRate call the array holds {"SystemConfig", "PortCFG",
            ' "BaudRate"}, which is why StationNo must be read first.
            Dim arrKeyName() As String = {"SystemConfig", "PortCFG", "StationNo"}
            With loadPort
                .StationNo = Byte.Parse(ReadTag(loadData, arrKeyName))
                ' Each enum is read as the integer text SaveFile wrote and cast to its type; text
                ' that is not an integer throws, and the outer Catch returns False before data
                ' changes.
                .BaudRate = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "BaudRate"))), PortConfig.enmBaudRate)
                .DataBit = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "DataBit"))), PortConfig.enmDataLength)
                .Parity = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "Parity"))), PortConfig.enmParity)
                .StopBit = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "StopBit"))), PortConfig.enmStopBit)
                .Protocol = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "Protocol"))), PortConfig.enmProtocol)
            End With

            ' Ai1, Ao1 and Ao2 share element names and are told apart by their BaseName attribute.
            Dim nodCh() As XmlNode = {loadData.SelectSingleNode("//Ais/Ai[@BaseName='Ai1']"), _
                loadData.SelectSingleNode("//Aos/Ao[@BaseName='Ao1']"), loadData.SelectSingleNode("//Aos/Ao[@BaseName='Ao2']")}
            ' Row 0 names the Ai fields (six) and row 1 the Ao fields (seven). Math.Min(i, 1)
            ' picks row 0 for i = 0 and row 1 for both outputs, and sngVal(2, 6) gives 3 by 7
            ' slots, of which Ai uses columns 0 to 5.
            Dim arrTag()() As String = {New String() {"Type", "Point", "MaxIn", "MinIn", "MaxScale", "MinScale"}, _
                                        New String() {"Type", "Point", "MaxIn", "MinIn", "MaxOut", "MinOut", "BurnOut"}}
            Dim sngVal(2, 6) As Single, strName(2), strUnit(2) As String
            For i As Integer = 0 To 2
                For j As Integer = 0 To arrTag(Math.Min(i, 1)).Length - 1
                    ' nodCh(i)(name) returns the first child element with that name. A missing
                    ' channel or child gives Nothing, and the resulting exception returns False
                    ' with data untouched.
                    sngVal(i, j) = Single.Parse(nodCh(i)(arrTag(Math.Min(i, 1))(j)).InnerText)
                Next
                strName(i) = nodCh(i)("Name").InnerText
                strUnit(i) = nodCh(i)("Unit").InnerText
            Next

            ' Data is written only from here on, after every field has parsed.
            With data.PortConfig
                .StationNo = loadPort.StationNo
                .BaudRate = loadPort.BaudRate
                .DataBit = loadPort.DataBit
                .Parity = loadPort.Parity
                .StopBit = loadPort.StopBit
                .Protocol = loadPort.Protocol
            End With
            ' The type first, since its setter resets the channel's defaults.
            With data.Ai
                .Type(clsAiData.enmTypeMode.Ouput) = sngVal(0, 0)
                .Name = strName(0)
                .Unit = strUnit(0)
                .Point = sngVal(0, 1)
                .MaxIn = sngVal(0, 2)
                .MinIn = sngVal(0, 3)
                .MaxScal = sngVal(0, 4)
                .MinScal = sngVal(0, 5)
            End With
            ' Rows 1 and 2 of sngVal, strName and strUnit hold the Ao1 and Ao2 nodes in nodCh
            ' order, and they go to data.Aos(1) and data.Aos(2).
            For i As Integer = 1 To 2
                With data.Aos(i)
                    .Type(clsAoData.enmTypeMode.Ouput) = sngVal(i, 0)
                    .Name = strName(i)
                    .Unit = strUnit(i)
                    .Point = sngVal(i, 1)
                    .MaxIn = sngVal(i, 2)
                    .MinIn = sngVal(i, 3)
                    .MaxOut = sngVal(i, 4)
                    .MinOut = sngVal(i, 5)
                    .BurnOut(clsAoData.enmBurnType.Percent) = sngVal(i, 6)
                End With
            Next
            ShowTssl("Successful Load File Complete")
            Return True
        Catch ex As Exception
            ShowTssl("Error! Func OpenFile : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Changes the caller's array in place and returns that same array, not a copy, so each call
    ''' changes what later calls see.
    ''' </summary>
    Private Function EditArr(ByRef arrEdit() As String, ByVal EditIndex As Integer, ByVal strEdit As String) As String()
        arrEdit(EditIndex) = strEdit
        Return arrEdit
    End Function

#End Region

#Region "Write Module"
    ''' <summary>
    ''' strInput is a four-hex-digit start, a four-hex-digit count and, for "W", data at two hex
    ''' digits per unit. The range is sent in chunks of at most intCrop units, each at start +
    ''' intCrop × (k − 1), with the last chunk carrying the remainder. Reads join the replies
    ''' together, writes need "OK" from each chunk and return "OK", and the first failure returns
    ''' "Fail" with earlier chunks already sent. Other modes return "".
    ''' </summary>
    Public Function CropSendCommand(ByVal strMode As String, ByVal strInput As String, ByVal intCrop As Integer) As String
        Dim SaStart, SaTotal, InCnt, InRemain, TmCnt As Integer
        Dim strSendData, strResult, strSendCommand, strBuilder As String


        strSendData = ""
        strResult = ""
        strSendCommand = ""
        strBuilder = ""

        If strMode = "W" Then strSendData = strInput.Substring(8)
        SaStart = Convert.ToInt32(strInput.Substring(0, 4), 16)
        SaTotal = Convert.ToInt32(strInput.Substring(4, 4), 16)


        ' A count of 0x34 (52) with crop 255 becomes crop 52, giving one chunk with no remainder.
        If intCrop > SaTotal Then intCrop = SaTotal 'Only 1 send cmd

        InRemain = SaTotal Mod intCrop
        ' "/" divides as floating point and Fix truncates, so this counts full chunks. For 600
        ' units and crop 255, the remainder is 90 and the chunk count goes 2 plus 1 to 3. The
        ' chunks start at 0, 255 and 510 with counts FF, FF and 5A, and data is taken from
        ' characters 0, 510 and 1020.
        InCnt = Fix(SaTotal / intCrop)
        If InRemain <> 0 Then InCnt = InCnt + 1

        If strMode = "R" Then
            For TmCnt = 1 To InCnt
                If TmCnt = InCnt And InRemain <> 0 Then
                    strResult = SendCommand(strMode, Hex(SaStart + intCrop * (TmCnt - 1)).PadLeft(4, "0") & Hex(InRemain).PadLeft(4, "0"), -1, -1)
                Else
                    strResult = SendCommand(strMode, Hex(SaStart + intCrop * (TmCnt - 1)).PadLeft(4, "0") & Hex(intCrop).PadLeft(4, "0"), -1, -1)
                End If
                If strResult = "" Then Return "Fail"
                strBuilder &= strResult
            Next
        ElseIf strMode = "W" Then
            For TmCnt = 1 To InCnt
                If TmCnt = InCnt And InRemain <> 0 Then
                    strSendCommand = Hex(SaStart + intCrop * (TmCnt - 1)).PadLeft(4, "0") & Hex(InRemain).PadLeft(4, "0") & strSendData.Substring(((TmCnt - 1) * intCrop * 2), (InRemain * 2))
                    strResult = SendCommand(strMode, strSendCommand, -1, -1)
                Else
                    strSendCommand = Hex(SaStart + intCrop * (TmCnt - 1)).PadLeft(4, "0") & Hex(intCrop).PadLeft(4, "0") & strSendData.Substring(((TmCnt - 1) * intCrop * 2), (intCrop * 2))
                    strResult = SendCommand(strMode, strSendCommand, -1, -1)
                End If
                If strResult <> "OK" Then Return "Fail"
                ' Only the last reply is kept, so a complete write returns "OK".
                strBuilder = strResult
            Next
        End If
        Return strBuilder
    End Function

    ''' <summary>
    ''' Writes the port block, then the Ai configuration, zeroes three Ai values, and writes the Ao1
    ''' and Ao2 configurations. It stops with False at the first failed step, leaving later blocks
    ''' unwritten. Exceptions also give False without a status message.
    ''' </summary>
    Private Function SetModAll() As Boolean
        Dim strSendData, strSendCmd As String
        Try
            strSendData = ""
            strSendCmd = ""

            'Port Config
            With data.PortConfig()
                strSendData = clsFunc.BytToHex(.StationNo)
                strSendData &= clsFunc.BytToHex(.BaudRate)
                strSendData &= clsFunc.BytToHex(.DataBit)
                strSendData &= clsFunc.BytToHex(.Parity)
                strSendData &= clsFunc.BytToHex(.StopBit)
                strSendData &= clsFunc.BytToHex(.Protocol)
            End With
            ' The six one-byte port values fit in one command, so this goes straight to
            ' SendCommand with count 0006.
            If SendCommand("W", "009C0006" & strSendData, -1, 1000) <> "OK" Then Return False


            With data
                'Ai Config
                strSendData = clsFunc.StrToHex(.Ai.Name, 16)
                strSendData &= clsFunc.StrToHex(.Ai.Unit, 16)
                strSendData &= clsFunc.BytToHex(.Ai.Point)
                strSendData &= clsFunc.BytToHex(.Ai.Type(clsAiData.enmTypeMode.Device))
                ' The count 0x34 (52) is 16 + 16 for name and unit, 1 each for point and type, 2
                ' for "FFFF" and 4 × 4 for the singles. The filler puts MaxIn at offset 36, where
                ' ReadModuleConfig reads it.
                strSendData &= "FFFF"
                strSendData &= clsFunc.SngToHex(.Ai.MaxIn)
                strSendData &= clsFunc.SngToHex(.Ai.MinIn)
                strSendData &= clsFunc.SngToHex(.Ai.MaxScal)
                strSendData &= clsFunc.SngToHex(.Ai.MinScal)
                If CropSendCommand("W", .Ai.StartAddressStr & "0034" & strSendData, 255) = "Fail" Then Return False

                'Ai Monitor
                strSendData = clsFunc.SngToHex(0)
                strSendData &= clsFunc.SngToHex(0)
                strSendData &= clsFunc.SngToHex(0)
                ' Offsets 56 to 67, which ReadModuleConfig reads back as Span, Zero and Bias, are
                ' written as three singles of zero, a count of 0x0C (12).
                If CropSendCommand("W", clsFunc.UInt16ToHex(.Ai.StartAddress + 56, 4) & "000C" & strSendData, 255) = "Fail" Then Return False

                'Ao1 Config
                strSendData = clsFunc.StrToHex(.Ao1.Name, 16)
                strSendData &= clsFunc.StrToHex(.Ao1.Unit, 16)
                strSendData &= clsFunc.BytToHex(.Ao1.Point)
                strSendData &= clsFunc.BytToHex(.Ao1.Type(clsAoData.enmTypeMode.Device))
                strSendData &= "FFFF"
                strSendData &= clsFunc.SngToHex(.Ao1.MaxIn)
                strSendData &= clsFunc.SngToHex(.Ao1.MinIn)
                strSendData &= clsFunc.SngToHex(.Ao1.MaxOut)
                strSendData &= clsFunc.SngToHex(.Ao1.MinOut)
                strSendData &= clsFunc.SngToHex(.Ao1.BurnOut(clsAoData.enmBurnType.Single_))
                ' The Ao count 0x38 (56) is the Ai layout's 52 plus 4 for BurnOut, sent in its
                ' Single_ form.
                If CropSendCommand("W", .Ao1.StartAddressStr & "0038" & strSendData, 255) = "Fail" Then Return False

                'Ao2 Config
                strSendData = clsFunc.StrToHex(.Ao2.Name, 16)
                strSendData &= clsFunc.StrToHex(.Ao2.Unit, 16)
                strSendData &= clsFunc.BytToHex(.Ao2.Point)
                strSendData &= clsFunc.BytToHex(.Ao2.Type(clsAoData.enmTypeMode.Device))
                strSendData &= "FFFF"
                strSendData &= clsFunc.SngToHex(.Ao2.MaxIn)
                strSendData &= clsFunc.SngToHex(.Ao2.MinIn)
                strSendData &= clsFunc.SngToHex(.Ao2.MaxOut)
                strSendData &= clsFunc.SngToHex(.Ao2.MinOut)
                strSendData &= clsFunc.SngToHex(.Ao2.BurnOut(clsAoData.enmBurnType.Single_))
                If CropSendCommand("W", .Ao2.StartAddressStr & "0038" & strSendData, 255) = "Fail" Then Return False

            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the module's port block and the Ai and Ao blocks (the layout SetModAll writes) into
    ''' data. False when a read fails.
    ''' </summary>
    Public Function ReadModuleConfig() As Boolean
        Try
            ' Reads back the same six one-byte port values in the order SetModAll writes them.
            Dim strRes As String = CropSendCommand("R", "009C0006", 255)
            If strRes = "Fail" Then Return False
            ' Each block is copied into data as soon as it arrives, so a failure on a later block
            ' returns False with earlier blocks already changed.
            With data.PortConfig
                .StationNo = clsFunc.HexSubByte(strRes, 0, 1)
                .BaudRate = clsFunc.HexSubByte(strRes, 1, 1)
                .DataBit = clsFunc.HexSubByte(strRes, 2, 1)
                .Parity = clsFunc.HexSubByte(strRes, 3, 1)
                .StopBit = clsFunc.HexSubByte(strRes, 4, 1)
                .Protocol = clsFunc.HexSubByte(strRes, 5, 1)
            End With

            ' 0x44 (68) units cover name at 0, unit at 16, point at 32, type at 33, the four
            ' singles at 36 to 51, and Span, Zero and Bias at 56, 60 and 64; offset 52 is read
            ' only for outputs.
            strRes = CropSendCommand("R", data.Ai.StartAddressStr & "0044", 255)
            If strRes = "Fail" Then Return False
            ' The type first, since its setter resets the channel's defaults.
            With data.Ai
                .Type(clsAiData.enmTypeMode.Module_) = clsFunc.HexSubByte(strRes, 33, 1)
                .Name = clsFunc.HexSubStr(strRes, 0, 16)
                .Unit = clsFunc.HexSubStr(strRes, 16, 16)
                .Point = clsFunc.HexSubByte(strRes, 32, 1)
                .MaxIn = clsFunc.HexSubSng(strRes, 36, 4)
                .MinIn = clsFunc.HexSubSng(strRes, 40, 4)
                .MaxScal = clsFunc.HexSubSng(strRes, 44, 4)
                .MinScal = clsFunc.HexSubSng(strRes, 48, 4)
                .Span = clsFunc.HexSubSng(strRes, 56, 4)
                .Zero = clsFunc.HexSubSng(strRes, 60, 4)
                .Bias = clsFunc.HexSubSng(strRes, 64, 4)
            End With

            For Each objAo As AnalogOutput In data.Aos
                strRes = CropSendCommand("R", objAo.StartAddressStr & "0044", 255)
                If strRes = "Fail" Then Return False
                With objAo
                    .Type(clsAoData.enmTypeMode.Module_) = clsFunc.HexSubByte(strRes, 33, 1)
                    .Name = clsFunc.HexSubStr(strRes, 0, 16)
                    .Unit = clsFunc.HexSubStr(strRes, 16, 16)
                    .Point = clsFunc.HexSubByte(strRes, 32, 1)
                    .MaxIn = clsFunc.HexSubSng(strRes, 36, 4)
                    .MinIn = clsFunc.HexSubSng(strRes, 40, 4)
                    .MaxOut = clsFunc.HexSubSng(strRes, 44, 4)
                    .MinOut = clsFunc.HexSubSng(strRes, 48, 4)
                    .BurnOut(clsAoData.enmBurnType.Single_) = clsFunc.HexSubSng(strRes, 52, 4)
                    .Span = clsFunc.HexSubSng(strRes, 56, 4)
                    .Zero = clsFunc.HexSubSng(strRes, 60, 4)
                    .Bias = clsFunc.HexSubSng(strRes, 64, 4)
                End With
            Next
            data.UpdatePointOld()
            Return True
        Catch ex As Exception
            ShowTssl("Error! Func ReadModuleConfig : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs SetModAll, then writes the byte 55 to one unit at address 0 and reads that address
    ''' back. It returns True and refreshes the controls only when the reply is "AA"; any other step
    ''' or reply returns False.
    ''' </summary>
    Private Function WriteModule() As Boolean
        If SetModAll() Then
            Dim strResponse As String = ""
            strResponse = SendCommand("W", "0000000155", -1, 1000)
            If strResponse = "OK" Then
                strResponse = SendCommand("R", "00000001", -1, 1000)
                If strResponse = "AA" Then
                    RefreshControl(True, True)
                    Return True
                End If
            End If
        End If
        Return False
    End Function
#End Region

    ''' <summary>
    ''' Waits by pumping the message loop with DoEvents until tmrDelayConnect's tick sets its Tag to
    ''' "False". Other UI events, clicks included, are still handled during the wait. The interval
    ''' must be at least 1 ms, or the timer rejects it.
    ''' </summary>
    Public Sub Delay(ByVal intTimeDelay_mS As Integer, Optional ByVal bolDispOn As Boolean = False)
        tmrDelayConnect.Interval = intTimeDelay_mS
        tmrDelayConnect.Tag = "True"
        tmrDelayConnect.Enabled = True

        If bolDispOn Then
            ' The bar counts whole seconds: 5000 ms gives a Maximum of 5, and 2500 ms rounds to 2.
            TransferProgress.Maximum = intTimeDelay_mS / 1000
            TransferProgress.Value = 0
            ' Starting at -1 makes the first tmrDispDelay tick show 0.
            intTmrDispDelayNow = -1
            TransferProgress.Visible = True
            tmrDispDelay.Enabled = True
        End If

        Do While tmrDelayConnect.Tag <> "False"
            Application.DoEvents()
        Loop
        tmrDispDelay.Enabled = False
        TransferProgress.Visible = False
        TransferProgress.Value = 0
    End Sub

    Private Sub tmrDelayConnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDelayConnect.Tick
        ' Disabling the timer makes this tick run once, and the tag change ends Delay's loop.
        tmrDelayConnect.Tag = "False"
        tmrDelayConnect.Enabled = False
    End Sub


    Private Sub tsmiAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAbout.Click
        frmAbout1.ShowDialog()
    End Sub

    Private Sub tmrDispDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDispDelay.Tick
        intTmrDispDelayNow = intTmrDispDelayNow + 1
        ' The bar moves only while the count is within the delay's seconds, so for 5000 ms it
        ' shows 0 to 5 and never goes past its Maximum.
        If intTmrDispDelayNow <= (tmrDelayConnect.Interval / 1000) Then
            Me.ToolStripStatusLabel3.Text = DataConfig.Model & " is Rebootting. Please Wait ."
            TransferProgress.Value = intTmrDispDelayNow
        End If
    End Sub

    ''' <summary>
    ''' Shows a wait cursor and disables the panel while ReadModuleConfig runs, then refreshes the
    ''' controls from data either way, passing True first only on success.
    ''' </summary>
    Private Sub SC22_Read()
        Me.Cursor = Cursors.WaitCursor
        PnlBase.Enabled = False
        Try
            If ReadModuleConfig() Then
                RefreshControl(True, True)
                ShowTssl("Successfully. Load Config Module.")
            Else
                RefreshControl(False, True)
                ShowTssl("Not Successfully. Load Config Module")
            End If
        Catch ex As Exception
            ShowTssl("Error! Func ReadModuleToolStripMenuItem_Click : " & ex.Message)
        Finally
            ' The shown input value goes back to "-" whether or not the read worked.
            RefreshDisplay(False)
            PnlBase.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The toolbar button and the menu item both run the same read.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRead.Click, tsmiRead.Click
        SC22_Read()
    End Sub

End Class
