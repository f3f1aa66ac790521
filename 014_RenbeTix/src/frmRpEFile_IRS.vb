' Builds an electronic-filing transmission for a return passed in as text and lets the user save
' it and open it in Notepad. The constructor keeps the return text. Send wraps it with a MIME
' header block and a generated SOAP envelope, then writes the result to one fixed path. View opens
' that same path, so it shows whatever Send last wrote there. Closing the form pops the shared
' form stack.
Imports System.IO
Imports System.ComponentModel
Imports System.Xml
Imports System.Text
Imports RenbeTix.Support


Public Class frmRpEFile_IRS

    ''' <summary>
    ''' Return text supplied by the caller. It is placed into the transmission unchanged, after the
    ''' envelope.
    ''' </summary>
    Private ms_ReturnData As String
    ''' <summary>
    ''' Fixed output path shared by Send and View. The folder must already exist, or the
    ''' StreamWriter in Send throws.
    ''' </summary>
    Private ms_FileName As String = "C:\IRSSchemas\94x\instances\irs.xml"

    Public Sub New(ByVal as_ReturnData As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ms_ReturnData = as_ReturnData

    End Sub


    ''' <summary>
    ''' Each click rebuilds the whole transmission and replaces any earlier file at ms_FileName.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim tw As StreamWriter
        tw = New StreamWriter(ms_FileName)
        tw.Write(GetTransmissionFile(ms_ReturnData))
        tw.Close()
    End Sub


    Private Function GetTransmissionFile(ByVal as_ReturnData As String) As String

        Dim lsb_ReturnData As New System.Text.StringBuilder()

        lsb_ReturnData.Append("MIME-Version: 1.0" & vbCrLf)
        ' The boundary named here must match the delimiter lines that follow. Each part opens with
        ' "--MIME94xBoundary", and the closing line adds a trailing "--".
        lsb_ReturnData.Append("Content-Type: Multipart/Related; boundary=MIME94xBoundary; type=text/xml;" & vbCrLf)
        lsb_ReturnData.Append("Content-Description: RenbeTix 94x Transmission" & vbCrLf)
        ' A blank line ends the header block. The same rule applies after the part headers at 46.
        lsb_ReturnData.Append(vbCrLf)
        lsb_ReturnData.Append("--MIME94xBoundary" & vbCrLf)
        lsb_ReturnData.Append("Content-Type: text/xml; charset=UTF-8" & vbCrLf)
        lsb_ReturnData.Append("Content-Transfer-Encoding: 8bit" & vbCrLf)
        lsb_ReturnData.Append("Content-Location: Envelope94x" & vbCrLf)
        lsb_ReturnData.Append(vbCrLf)
        ' The envelope and the return data share one part, separated only by blank lines.
        lsb_ReturnData.Append(GetTransmissionEnvelope())
        lsb_ReturnData.Append(vbCrLf)
        lsb_ReturnData.Append(vbCrLf)
        lsb_ReturnData.Append(as_ReturnData)
        lsb_ReturnData.Append(vbCrLf)
        lsb_ReturnData.Append(vbCrLf)
        lsb_ReturnData.Append("--MIME94xBoundary--")

        GetTransmissionFile = lsb_ReturnData.ToString()

    End Function


    Private Function GetTransmissionEnvelope() As String

        ' 1000 bytes is only the starting capacity. The stream grows as the writer adds output.
        Dim lms_Memory As New System.IO.MemoryStream(1000)
        Dim larr_Data() As Byte
        Dim ltw_XmlWriter As New XmlTextWriter(lms_Memory, System.Text.Encoding.UTF8)

        ltw_XmlWriter.Formatting = Formatting.Indented
        ltw_XmlWriter.Indentation = 2

        ltw_XmlWriter.WriteStartDocument()

        'Envelope
        ltw_XmlWriter.WriteStartElement("SOAP:Envelope")
        ' The unprefixed default namespace and the efile prefix are bound to the same URI.
        ' Unprefixed child elements such as TransmissionId therefore fall in the efile namespace.
        ltw_XmlWriter.WriteAttributeString("xmlns", "http://www.irs.gov/efile")
        ltw_XmlWriter.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        ltw_XmlWriter.WriteAttributeString("xmlns:SOAP", "http://schemas.xmlsoap.org/soap/envelope/")
        ltw_XmlWriter.WriteAttributeString("xmlns:efile", "http://www.irs.gov/efile")
        ltw_XmlWriter.WriteAttributeString("xsi:schemaLocation", "http://schemas.xmlsoap.org/soap/envelope/ ../message/SOAP.xsd http://www.irs.gov/efile ../message/efileMessage.xsd")

        'Envelope - Header
        ltw_XmlWriter.WriteStartElement("SOAP:Header")
        ltw_XmlWriter.WriteStartElement("efile:TransmissionHeader")

        'Header - TransmissionId
        ltw_XmlWriter.WriteElementString("TransmissionId", "A")

        'Header - Timestamp
        ltw_XmlWriter.WriteElementString("Timestamp", cGenB.TimeStamp)

        'Header - Transmitter
        ltw_XmlWriter.WriteStartElement("Transmitter")
        ltw_XmlWriter.WriteElementString("ETIN", "12345")
        ltw_XmlWriter.WriteEndElement() 'transmitter

        'Header - ProcessType
        ltw_XmlWriter.WriteElementString("ProcessType", "T")

        'Header - TransmissionManifest
        ltw_XmlWriter.WriteStartElement("TransmissionManifest")
        ' The count attribute equals the number of reference elements written inside it, which is
        ' one.
        ltw_XmlWriter.WriteAttributeString("originHeaderCount", "1")
        ltw_XmlWriter.WriteStartElement("OriginHeaderReference")
        ltw_XmlWriter.WriteAttributeString("originId", "myoriginid")
        ltw_XmlWriter.WriteEndElement() 'OriginHeaderReference
        ltw_XmlWriter.WriteEndElement() 'TransmissionManifest

        'Close Header
        ltw_XmlWriter.WriteEndElement() 'TransmissionHeader
        ltw_XmlWriter.WriteEndElement() 'Header

        'Envelope - Body
        ltw_XmlWriter.WriteStartElement("SOAP:Body")
        ltw_XmlWriter.WriteStartElement("efile:OriginHeaders")
        ltw_XmlWriter.WriteStartElement("ReturnOriginHeader")

        'Body - OriginId
        ltw_XmlWriter.WriteElementString("OriginId", "myoriginid")

        'Body - Timestamp
        ltw_XmlWriter.WriteElementString("Timestamp", cGenB.TimeStamp)

        'Body - OriginManifest
        ltw_XmlWriter.WriteStartElement("OriginManifest")
        ' As in the header manifest, itemCount equals the single ItemReference written below.
        ltw_XmlWriter.WriteAttributeString("itemCount", "1")
        ltw_XmlWriter.WriteStartElement("ItemReference")
        ltw_XmlWriter.WriteAttributeString("contentLocation", "myreturnid")
        ltw_XmlWriter.WriteEndElement() 'ItemReference
        ltw_XmlWriter.WriteEndElement() 'OriginManifest

        'Body - Originator
        ltw_XmlWriter.WriteStartElement("Originator")
        ltw_XmlWriter.WriteElementString("EFIN", "123456")
        ltw_XmlWriter.WriteElementString("Type", "ReportingAgent")
        ltw_XmlWriter.WriteEndElement() 'Originator

        'Body - ReportingAgentSignature
        ltw_XmlWriter.WriteStartElement("ReportingAgentSignature")
        ltw_XmlWriter.WriteElementString("PIN", "12345")
        ltw_XmlWriter.WriteElementString("ETIN", "12345")
        ltw_XmlWriter.WriteEndElement() 'ReportingAgentSignature

        ltw_XmlWriter.WriteElementString("ISPNumber", "ABCDEF")
        'Close Envelope
        ltw_XmlWriter.WriteEndElement() 'ReturnOriginHeader
        ltw_XmlWriter.WriteEndElement() 'OriginHeaders
        ltw_XmlWriter.WriteEndElement() 'Body
        ltw_XmlWriter.WriteEndElement() 'Envelope

        ' WriteEndDocument closes any elements still open. Flush then pushes buffered output into
        ' the memory stream, without which ToArray could return incomplete XML.
        ltw_XmlWriter.WriteEndDocument()
        ltw_XmlWriter.Flush()

        larr_Data = lms_Memory.ToArray()

        Dim u As New System.Text.UTF8Encoding()
        ' Decoding keeps the byte-order mark as its first character. Substring(1) drops it, so the
        ' envelope begins with the XML declaration.
        GetTransmissionEnvelope = u.GetString(larr_Data).Substring(1)

    End Function


    Private Sub frmRpEFile_IRS_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes the top entry of the shared form stack whenever this form closes, however it is
        ' closed.
        go_FormStack.Pop()
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click

        Try
            Dim loProcess As New System.Diagnostics.Process()
            loProcess.StartInfo.FileName = "Notepad"
            loProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' The path is wrapped in double quotes so that Notepad reads it as one argument even
            ' if it contains spaces.
            loProcess.StartInfo.Arguments = Chr(34) & ms_FileName & Chr(34)
            loProcess.Start()
        Catch e_Err As Exception
            ' Any failure to start the process produces only this warning, and the exception
            ' details are discarded.
            MessageBox.Show("Unable to run the viewer.", _
                "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

End Class
