' Part of the SQL Server stand-in (see Program.vb): one client connection, spoken to in TDS 7.4.
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports Microsoft.Data.Sqlite

Public Class TdsSession
    ' Packet types and tokens of TDS.
    Private Const SqlBatch As Byte = &H1, Rpc As Byte = &H3, TabularResult As Byte = &H4, Attention As Byte = &H6,
        Login7 As Byte = &H10, PreLogin As Byte = &H12
    Private Const ColMetadata As Byte = &H81, RowToken As Byte = &HD1, ErrorToken As Byte = &HAA, LoginAck As Byte = &HAD,
        EnvChange As Byte = &HE3, DoneToken As Byte = &HFD, DoneProc As Byte = &HFE
    Private Const DoneError As UShort = &H2, DoneCount As UShort = &H10, DoneAttention As UShort = &H20
    Private Const IntN As Byte = &H26, BitN As Byte = &H68, FltN As Byte = &H6D, DateTimeN As Byte = &H6F,
        NVarChar As Byte = &HE7, NChar As Byte = &HEF
    Private Const PacketSize As Integer = 4096
    ' SQL_Latin1_General_CP1_CI_AS; the client needs a collation before it sends nvarchar parameters.
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly BaseDate As New Date(1900, 1, 1)

    Private ReadOnly Client As TcpClient
    Private ReadOnly Stream As NetworkStream
    Private ReadOnly Database As SqliteConnection

    Public Sub New(ByVal Client As TcpClient, ByVal ConnectionString As String)
        Me.Client = Client
        Stream = Client.GetStream()
        Database = New SqliteConnection(ConnectionString)
    End Sub

    Public Sub Run()
        Try
            Database.Open()
            Dim Type As Byte
            Dim Payload As Byte() = Nothing
            While ReadMessage(Type, Payload)
                ' Packet types not listed here get no answer at all, so a client that sends one,
                ' such as a transaction manager request, is left waiting; SQL Server answers every
                ' request.
                Select Case Type
                    Case PreLogin : Send(PreLoginAnswer())
                    ' The LOGIN7 payload is never read: any user name, password and database get
                    ' the same LOGINACK, whereas SQL Server checks the login and answers a failed
                    ' one with an error.
                    Case Login7 : Send(LoginAnswer())
                    Case SqlBatch : Send(Execute(BatchText(Payload), New List(Of KeyValuePair(Of String, Object)), DoneToken))
                    Case Rpc : Send(ExecuteRpc(Payload))
                    Case Attention : Send(Done(DoneToken, DoneAttention, 0))
                End Select
            End While
        Catch Ex As Exception
            Console.Error.WriteLine(Ex)
        Finally
            Client.Close()
            Database.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the packets of one message; False when the client has gone.
    ''' </summary>
    Private Function ReadMessage(ByRef Type As Byte, ByRef Payload As Byte()) As Boolean
        Dim Message As New MemoryStream()
        Dim Header(7) As Byte
        Do
            Try
                Stream.ReadExactly(Header, 0, 8)
            Catch Ex As Exception When TypeOf Ex Is EndOfStreamException OrElse TypeOf Ex Is IOException
                Return False
            End Try
            Dim Body((Header(2) * 256 + Header(3)) - 9) As Byte
            Stream.ReadExactly(Body, 0, Body.Length)
            Message.Write(Body, 0, Body.Length)
            Type = Header(0)
        Loop Until (Header(1) And 1) = 1
        Payload = Message.ToArray()
        Return True
    End Function

    Private Sub Send(ByVal Payload As Byte())
        Dim Offset As Integer = 0
        Dim Number As Byte = 1
        Do
            Dim Size As Integer = Math.Min(PacketSize - 8, Payload.Length - Offset)
            Dim Last As Boolean = Offset + Size = Payload.Length
            Dim Length As Integer = Size + 8
            Stream.Write({TabularResult, CByte(If(Last, 1, 0)), CByte(Length >> 8), CByte(Length And 255), 0, 0, Number, 0}, 0, 8)
            Stream.Write(Payload, Offset, Size)
            Offset += Size
            Number = CByte((Number + 1) And 255)
        Loop Until Offset = Payload.Length
    End Sub

    Private Function PreLoginAnswer() As Byte()
        ' VERSION at offset 11 (6 bytes), ENCRYPTION at 17 (1 byte: not supported), then the terminator.
        Return {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 0, 0, 0, 0, 2}
    End Function

    Private Function LoginAnswer() As Byte()
        Dim Answer As New BinaryWriter(New MemoryStream())
        WriteToken(Answer, EnvChange, Sub(W)
                                          W.Write(CByte(1))
                                          WriteBVarChar(W, "knowYourSpacialty")
                                          WriteBVarChar(W, "master")
                                      End Sub)
        WriteToken(Answer, EnvChange, Sub(W)
                                          W.Write(CByte(4))
                                          WriteBVarChar(W, PacketSize.ToString())
                                          WriteBVarChar(W, PacketSize.ToString())
                                      End Sub)
        WriteToken(Answer, EnvChange, Sub(W)
                                          W.Write(CByte(7))
                                          W.Write(CByte(Collation.Length))
                                          W.Write(Collation)
                                          W.Write(CByte(0))
                                      End Sub)
        WriteToken(Answer, LoginAck, Sub(W)
                                         W.Write(New Byte() {1, &H74, 0, 0, 4})
                                         WriteBVarChar(W, "SQL Server stand-in")
                                         W.Write(New Byte() {15, 0, 0, 0})
                                     End Sub)
        Answer.Write(Done(DoneToken, 0, 0))
        Return ToBytes(Answer)
    End Function

    ''' <summary>
    ''' A SQL batch is ALL_HEADERS followed by the statement in UTF-16.
    ''' </summary>
    Private Function BatchText(ByVal Payload As Byte()) As String
        Dim HeadersLength As Integer = BitConverter.ToInt32(Payload, 0)
        Return Encoding.Unicode.GetString(Payload, HeadersLength, Payload.Length - HeadersLength)
    End Function

    ''' <summary>
    ''' An RPC of sp_executesql: @stmt, @params, then the parameters. One sent as default, which is how
    ''' SqlClient sends a value of Nothing, fails as SQL Server fails it.
    ''' </summary>
    Private Function ExecuteRpc(ByVal Payload As Byte()) As Byte()
        Dim Reader As New BinaryReader(New MemoryStream(Payload))
        Reader.ReadBytes(Reader.ReadInt32() - 4)
        Dim NameLength As UShort = Reader.ReadUInt16()
        ' The procedure's name or number is skipped unread, so every RPC is run as sp_executesql
        ' would run it; SQL Server runs whatever procedure the request names.
        Reader.ReadBytes(If(NameLength = &HFFFF, 2, NameLength * 2))
        Reader.ReadUInt16()
        Dim Parameters As New List(Of KeyValuePair(Of String, Object))
        Dim Missing As String = Nothing
        Try
            While Reader.BaseStream.Position < Reader.BaseStream.Length
                Dim Name As String = Encoding.Unicode.GetString(Reader.ReadBytes(Reader.ReadByte() * 2))
                Dim IsDefault As Boolean = (Reader.ReadByte() And 2) = 2
                If IsDefault And Missing Is Nothing Then Missing = Name
                Dim Value As Object = ReadValue(Reader)
                Parameters.Add(New KeyValuePair(Of String, Object)(Name, If(IsDefault, Nothing, Value)))
            End While
        Catch Ex As NotSupportedException
            Return ErrorAnswer(50000, Ex.Message, DoneProc)
        End Try
        Dim Statement As String = CStr(Parameters(0).Value)
        If Missing IsNot Nothing Then
            Return ErrorAnswer(8178, "The parameterized query '(" & CStr(Parameters(1).Value) & ")" & Statement &
                               "' expects the parameter '" & Missing & "', which was not supplied.", DoneProc)
        End If
        Return Execute(Statement, Parameters.Skip(2).ToList(), DoneProc)
    End Function

    ''' <summary>
    ''' Reads a parameter's TYPE_INFO and value: the types that SqlClient sends for the site's values.
    ''' </summary>
    Private Function ReadValue(ByVal Reader As BinaryReader) As Object
        Dim Type As Byte = Reader.ReadByte()
        Select Case Type
            Case IntN, BitN, FltN, DateTimeN
                Reader.ReadByte()
                Dim Value As Byte() = Reader.ReadBytes(Reader.ReadByte())
                If Value.Length = 0 Then Return DBNull.Value
                Select Case Type
                    Case BitN : Return Value(0) <> 0
                    Case FltN : Return If(Value.Length = 4, BitConverter.ToSingle(Value, 0), BitConverter.ToDouble(Value, 0))
                    Case DateTimeN
                        If Value.Length = 4 Then Return BaseDate.AddDays(BitConverter.ToUInt16(Value, 0)).AddMinutes(BitConverter.ToUInt16(Value, 2))
                        Return BaseDate.AddDays(BitConverter.ToInt32(Value, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(Value, 4) / 0.3))
                    Case Else
                        Select Case Value.Length
                            Case 1 : Return CInt(Value(0))
                            Case 2 : Return CInt(BitConverter.ToInt16(Value, 0))
                            Case 4 : Return BitConverter.ToInt32(Value, 0)
                            Case Else : Return BitConverter.ToInt64(Value, 0)
                        End Select
                End Select
            Case NVarChar, NChar
                Dim MaxLength As UShort = Reader.ReadUInt16()
                Reader.ReadBytes(Collation.Length)
                If MaxLength = &HFFFF Then Return ReadPlp(Reader)
                Dim Length As UShort = Reader.ReadUInt16()
                If Length = &HFFFF Then Return DBNull.Value
                Return Encoding.Unicode.GetString(Reader.ReadBytes(Length))
            Case Else
                Throw New NotSupportedException("Parameter type 0x" & Type.ToString("X2") & " is not supported.")
        End Select
    End Function

    ''' <summary>
    ''' A value of nvarchar(max): its length, then chunks up to a zero-length one.
    ''' </summary>
    Private Function ReadPlp(ByVal Reader As BinaryReader) As Object
        If Reader.ReadUInt64() = UInt64.MaxValue Then Return DBNull.Value
        Dim Text As New MemoryStream()
        Dim Chunk As Integer = Reader.ReadInt32()
        While Chunk > 0
            Text.Write(Reader.ReadBytes(Chunk), 0, Chunk)
            Chunk = Reader.ReadInt32()
        End While
        Return Encoding.Unicode.GetString(Text.ToArray())
    End Function

    ''' <summary>
    ''' Runs one statement on SQLite and answers with its rows, or its row count, or its error.
    ''' </summary>
    Private Function Execute(ByVal Sql As String, ByVal Parameters As List(Of KeyValuePair(Of String, Object)), ByVal Final As Byte) As Byte()
        Dim Answer As New BinaryWriter(New MemoryStream())
        Try
            Using Command As SqliteCommand = Database.CreateCommand()
                Command.CommandText = ToSqlite(Sql)
                For Each Parameter In Parameters
                    Command.Parameters.AddWithValue(Parameter.Key, Parameter.Value)
                Next
                Using Reader As SqliteDataReader = Command.ExecuteReader()
                    ' Only the reader's first result is answered, with a single DONE, whereas SQL
                    ' Server sends a result set or a DONE for each statement of a batch.
                    Dim Count As Integer = If(Reader.FieldCount > 0, WriteRows(Answer, Reader), Reader.RecordsAffected)
                    Answer.Write(Done(Final, DoneCount, Count))
                End Using
            End Using
        Catch Ex As SqliteException
            ' Every SQLite failure comes back as error 50000 with SQLite's own message, not the
            ' number and text that SQL Server gives for the same failure, such as a duplicate key.
            Return ErrorAnswer(50000, Ex.Message, Final)
        End Try
        Return ToBytes(Answer)
    End Function

    ''' <summary>
    ''' COLMETADATA and one ROW a row, typed as SQL Server types the columns: int for integer columns,
    ''' datetime for date columns, float for real ones, nvarchar for the rest.
    ''' </summary>
    Private Function WriteRows(ByVal Answer As BinaryWriter, ByVal Reader As SqliteDataReader) As Integer
        Dim Rows As New List(Of Object())
        Dim Kinds(Reader.FieldCount - 1) As Byte
        Dim First As Boolean = True
        Do
            Dim HasRow As Boolean = Reader.Read()
            If First Then
                For Column As Integer = 0 To Kinds.Length - 1
                    Kinds(Column) = KindOf(Reader.GetDataTypeName(Column))
                Next
                First = False
            End If
            If Not HasRow Then Exit Do
            Dim Values(Kinds.Length - 1) As Object
            Reader.GetValues(Values)
            Rows.Add(Values)
        Loop
        Answer.Write(ColMetadata)
        Answer.Write(CUShort(Kinds.Length))
        For Column As Integer = 0 To Kinds.Length - 1
            Answer.Write(0UI)
            Answer.Write(CUShort(1))
            Answer.Write(Kinds(Column))
            If Kinds(Column) = NVarChar Then
                Answer.Write(&HFFFFUS)
                Answer.Write(Collation)
            Else
                Answer.Write(CByte(8))
            End If
            WriteBVarChar(Answer, Reader.GetName(Column))
        Next
        For Each Values As Object() In Rows
            Answer.Write(RowToken)
            For Column As Integer = 0 To Kinds.Length - 1
                WriteValue(Answer, Kinds(Column), Values(Column))
            Next
        Next
        Return Rows.Count
    End Function

    Private Shared Function KindOf(ByVal TypeName As String) As Byte
        TypeName = TypeName.ToUpperInvariant()
        ' Any declared type containing INT, BIGINT included, is sent by WriteValue as a 4-byte
        ' int, where SQL Server would send a bigint column as 8 bytes.
        If TypeName.Contains("INT") Then Return IntN
        If TypeName.Contains("DATE") Then Return DateTimeN
        If TypeName.Contains("REAL") Or TypeName.Contains("FLOA") Or TypeName.Contains("DOUB") Then Return FltN
        Return NVarChar
    End Function

    Private Shared Sub WriteValue(ByVal Answer As BinaryWriter, ByVal Kind As Byte, ByVal Value As Object)
        If Kind = NVarChar Then
            If Value Is DBNull.Value Then
                Answer.Write(UInt64.MaxValue)
                Return
            End If
            Dim Text As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(Value, CultureInfo.InvariantCulture))
            Answer.Write(CULng(Text.Length))
            If Text.Length > 0 Then
                Answer.Write(Text.Length)
                Answer.Write(Text)
            End If
            Answer.Write(0)
        ElseIf Value Is DBNull.Value Then
            Answer.Write(CByte(0))
        ElseIf Kind = IntN Then
            Answer.Write(CByte(4))
            Answer.Write(Convert.ToInt32(Value))
        ElseIf Kind = FltN Then
            Answer.Write(CByte(8))
            Answer.Write(Convert.ToDouble(Value))
        Else
            Dim Moment As Date = Date.Parse(CStr(Value), CultureInfo.InvariantCulture)
            Answer.Write(CByte(8))
            Answer.Write((Moment.Date - BaseDate).Days)
            Answer.Write(CUInt(Math.Round(Moment.TimeOfDay.TotalMilliseconds * 0.3)))
        End If
    End Sub

    Private Function ErrorAnswer(ByVal Number As Integer, ByVal Message As String, ByVal Final As Byte) As Byte()
        Dim Answer As New BinaryWriter(New MemoryStream())
        WriteToken(Answer, ErrorToken, Sub(W)
                                           W.Write(Number)
                                           W.Write(New Byte() {1, 16})
                                           W.Write(CUShort(Message.Length))
                                           W.Write(Encoding.Unicode.GetBytes(Message))
                                           WriteBVarChar(W, "127.0.0.1")
                                           WriteBVarChar(W, "")
                                           W.Write(1)
                                       End Sub)
        Answer.Write(Done(Final, DoneError, 0))
        Return ToBytes(Answer)
    End Function

    Private Shared Function Done(ByVal Token As Byte, ByVal Status As UShort, ByVal Count As Integer) As Byte()
        Dim Answer As New BinaryWriter(New MemoryStream())
        Answer.Write(Token)
        Answer.Write(Status)
        Answer.Write(CUShort(0))
        Answer.Write(CLng(Count))
        Return ToBytes(Answer)
    End Function

    ''' <summary>
    ''' A token whose body its USHORT length precedes.
    ''' </summary>
    Private Shared Sub WriteToken(ByVal Answer As BinaryWriter, ByVal Token As Byte, ByVal Body As Action(Of BinaryWriter))
        Dim Writer As New BinaryWriter(New MemoryStream())
        Body(Writer)
        Dim Bytes As Byte() = ToBytes(Writer)
        Answer.Write(Token)
        Answer.Write(CUShort(Bytes.Length))
        Answer.Write(Bytes)
    End Sub

    Private Shared Sub WriteBVarChar(ByVal Writer As BinaryWriter, ByVal Text As String)
        Writer.Write(CByte(Text.Length))
        Writer.Write(Encoding.Unicode.GetBytes(Text))
    End Sub

    Private Shared Function ToBytes(ByVal Writer As BinaryWriter) As Byte()
        Writer.Flush()
        Return CType(Writer.BaseStream, MemoryStream).ToArray()
    End Function
End Class
