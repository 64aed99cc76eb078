' Drives a flash bootloader on an AlreVia T12_1 system through one shared integer region,
' CommData. Each public operation first calls CheckDriver. CheckDriver checks the controller's
' global slots against this class's constants and, if they differ, boots the system and starts a
' bootloader process. An operation then writes a Start command into the state slot and polls in
' WaitForIdle until the controller reports Idle, raising progress events along the way. Program
' packs the files and a process table of 128-int entries into the region, and Readback decodes
' that same layout. BootloaderNotAvailableException marks a system whose availability slot is not
' 1.
Imports System.IO
Imports System.Text
Namespace Driver
Public Class BootloaderT121
    Implements BootloaderInterface

    Dim _alreviaSystem As AlreViaSystem

    Public Sub New(ByVal alreviaSystem As AlreViaSystem)
        Me._alreviaSystem = alreviaSystem
        ' Every read and write in this class goes through CommData, using integer positions within
        ' the shared region.
        Me.CommData = New Data(alreviaSystem, 224)
    End Sub

    ''' <summary>
    ''' Values of the state slot: Program, Readback and Enable write a Start value, WaitForIdle
    ''' waits for Idle, and the negative values make WaitForIdle throw.
    ''' </summary>
    Enum State
        Idle = 1
        StartWrite = 2
        StartReadInfo = 3
        StartReadAll = 4
        StartDisable = 5
        StartEnable = 6
        StateStartDetectBootloaderAvailable = 7
        FlashError = -1
        ValueError = -2
    End Enum

    ''' <summary>
    ''' CheckDriverHelper compares these four values with the globals the controller reports; any
    ''' mismatch counts as a driver that is not loaded.
    ''' </summary>
    Private Const CurrentVersion As Integer = 9
    Private Const MagicFlag As Integer = 1559370273
    Private Const QSPI_SIZE As Integer = 10616832
    Private Const QSPI_SECTOR_SIZE As Integer = 65536

    Private Const MAGIC_FLAG_PROCESS_TABLE_ENTRIES As Integer = &H3F9F7F72
    Private Const MAX_FILENAME_LENGTH = 256
    Private Const PROCESS_TABLE_LENGTH = 11
    Private Const PROCESS_TABLE_START_POSITION = 100

    Dim CommData As Data

    ''' <summary>
    ''' Slots of the global block, counted from 1; CheckDriverHelper reads slots 1 through
    ''' Offset_BootloaderAvailable in one call.
    ''' </summary>
    Private Const Offset_State As Integer = 1
    Private Const Offset_MaxSector As Integer = 2
    Private Const Offset_Version As Integer = 3
    Private Const Offset_MagicFlag As Integer = 4
    Private Const Offset_CurrentSector As Integer = 5
    Private Const Offset_QspiSectorSize As Integer = 6
    Private Const Offset_MaxAllowedSector As Integer = 7
    Private Const Offset_ProcessTableLength As Integer = 8
    Private Const Offset_ProcessTableStartPosition As Integer = 9
    Private Const Offset_BootloaderAvailable As Integer = 10

    Dim MagicFlagPar As Parameter
    Dim MaxSectorPar As Parameter

    ' Positions in Process Table
    Private Const PROC_TABLE_OFFSET_ACTIVE = 0
    ''' <summary>
    ''' Positions are in Int32 units inside an entry's 128-int block: timestamp low and high hold
    ''' the two halves of a DateTime.ToBinary value, and the filename spans the 64 ints from 6 to 69
    ''' (256 bytes).
    ''' </summary>
    Private Const PROC_TABLE_OFFSET_START_SECTOR = 1
    Private Const PROC_TABLE_OFFSET_LENGTH_BYTES = 2
    Private Const PROC_TABLE_OFFSET_TIMESTAMP_LOW = 3
    Private Const PROC_TABLE_OFFSET_TIMESTAMP_HIGH = 4
    Private Const PROC_TABLE_OFFSET_MAGIC_FLAG = 5
    Private Const PROC_TABLE_OFFSET_FILENAME = 6
    Private Const PROC_TABLE_OFFSET_READBACK_ALLOWED = 70

    ''' <summary>
    ''' Discards its message, so the trace calls in this class have no effect.
    ''' </summary>
    Private Sub DebugWriteline(ByVal msg As String)
    End Sub

    Public Function GetBootloaderAvailable() As Boolean Implements BootloaderInterface.GetBootloaderAvailable
        Try
            DebugWriteline("GetBootloaderAvailable Rein")
            ' CheckDriver may boot the system first, and only BootloaderNotAvailableException is
            ' turned into False; other exceptions propagate.
            If Not CheckDriver() Then
                DebugWriteline("GetBootloaderAvailable Raus CheckDriver False")
                Return False
            End If
            Dim available As Boolean = (GetVal(Offset_BootloaderAvailable) = 1)
            DebugWriteline("GetBootloaderAvailable Raus: " + available.ToString())
            Return available
        Catch ex As BootloaderNotAvailableException
            DebugWriteline("GetBootloaderAvailable Raus Exception")
            Return False
        End Try
    End Function

    Public Sub Program(ByVal bc As BootloaderInterface.BootloaderContent) Implements BootloaderInterface.Program
        If Not CheckDriver() Then Exit Sub
        ' Holds 128*128-100 = 16284 ints. Written at position 100, it covers positions 100 to
        ' 16383, while the first image starts at 100 + 65536\4 = 16484.
        Dim Buffer(128 * 128 - PROCESS_TABLE_START_POSITION - 1) As Integer
        ' Byte offset of the next image relative to the table start, so the first 65536 bytes are
        ' left for the table.
        Dim SectorPosition As Integer = QSPI_SECTOR_SIZE


        For bi As Integer = 0 To bc.BootloaderItems.Length - 1
            ' With Enabled False no entry is marked active, but the readback flag below is still
            ' written for each index.
            If bc.Enabled Then
                If bc.BootloaderItems(bi).Filename Is Nothing Then Continue For
                If bc.BootloaderItems(bi).Filename = String.Empty Then Continue For

                Dim sourcebin As Byte() = File.ReadAllBytes(bc.BootloaderItems(bi).Filename)
                ' Files are sent as Int32 words, so a length that is not a multiple of 4 is
                ' rejected instead of being padded.
                If sourcebin.Length Mod 4 <> 0 Then Throw New Exception("Size of " + bc.BootloaderItems(bi).Filename + _
                    " is not divisible by 4. Maybe a corrupted file?")

                Dim NoOfInts As Integer = sourcebin.Length \ 4
                Dim asInteger(NoOfInts) As Integer
                For i As Integer = 0 To NoOfInts - 1
                    asInteger(i) = BitConverter.ToInt32(sourcebin, i * 4)
                Next

                ' Because images start at 65536, a single file must be smaller than 10616832 -
                ' 65536 = 10551296 bytes; later files have less room.
                If SectorPosition + sourcebin.Length >= QSPI_SIZE Then
                    Throw New Exception("Selected files are too large for bootloader." + vbCrLf + _
                                        "Usable flash size is approximately " + (QSPI_SIZE \ 1024).ToString() + "kbyte.")
                End If

                ' The image goes at the table start plus the byte offset converted to ints, the
                ' same position Readback computes from the start sector field.
                CommData.SetAsInteger(PROCESS_TABLE_START_POSITION + SectorPosition \ 4, NoOfInts, asInteger, 0)

                Buffer(bi * 128 + PROC_TABLE_OFFSET_ACTIVE) = 1
                ' Despite its name, the start sector field holds a byte offset, not a sector
                ' index.
                Buffer(bi * 128 + PROC_TABLE_OFFSET_START_SECTOR) = SectorPosition
                Buffer(bi * 128 + PROC_TABLE_OFFSET_LENGTH_BYTES) = sourcebin.Length
                CopyDateToBuffer(bc.BootloaderItems(bi).Filename, Buffer, bi * 128 + PROC_TABLE_OFFSET_TIMESTAMP_LOW)
                Buffer(bi * 128 + PROC_TABLE_OFFSET_MAGIC_FLAG) = MAGIC_FLAG_PROCESS_TABLE_ENTRIES
                CopyFilenameToBuffer(bc.BootloaderItems(bi).Filename, Buffer, bi * 128 + PROC_TABLE_OFFSET_FILENAME)

                ' Length is a multiple of 4, so this adds length + 4 and leaves one spare int
                ' between images. For files of 1000 and 2000 bytes: 65536, then 66540, then 68544,
                ' which becomes MaxSector.
                SectorPosition += (sourcebin.Length \ 4) * 4 + 4
            End If
            Buffer(bi * 128 + PROC_TABLE_OFFSET_READBACK_ALLOWED) = If(bc.ReadBackAllowed, 1, 0)
        Next

        ' The whole table, including entries for skipped items, is written only after all images
        ' are in place, and before the write command is issued.
        CommData.SetAsInt32(PROCESS_TABLE_START_POSITION, Buffer.Length, Buffer)
        SetVal(Offset_MaxSector, SectorPosition)

        ' The StartWrite command goes last, after MaxSector and the table, so the controller sees
        ' complete data when it starts.
        SetVal(Offset_State, State.StartWrite)
        If Not WaitForIdle() Then Exit Sub

    End Sub

    Public Function Readback(ByVal get_binary_files As Boolean) As BootloaderInterface.BootloaderContent Implements BootloaderInterface.Readback
        If Not CheckDriver() Then Return Nothing
        Dim bc As New BootloaderInterface.BootloaderContent
        If get_binary_files Then
            SetVal(Offset_State, State.StartReadAll)
        Else
            SetVal(Offset_State, State.StartReadInfo)
        End If
        If Not WaitForIdle() Then Return Nothing

        ' Reads 128*128 ints from the table start, a span that covers every per-entry offset used
        ' below.
        Dim asInt32 As Integer() = CommData.GetAsInt32(PROCESS_TABLE_START_POSITION, 128 * 128, FirstArrayIndex.Zero)

        For bi As Integer = 0 To bc.BootloaderItems.Length - 1
            If asInt32(bi * 128) > 0 Then
                ' Any active entry means Enabled, because Program leaves every entry inactive when
                ' Enabled is False.
                bc.Enabled = True
                Dim startsector_bytes = asInt32(bi * 128 + PROC_TABLE_OFFSET_START_SECTOR)
                bc.BootloaderItems(bi).FileSize = asInt32(bi * 128 + PROC_TABLE_OFFSET_LENGTH_BYTES)
                ' The flag is reassigned for each active entry, so the last active entry decides.
                ' Program writes the same value to every entry.
                bc.ReadBackAllowed = (asInt32(bi * 128 + PROC_TABLE_OFFSET_READBACK_ALLOWED) > 0)
                If get_binary_files Then
                    If bc.ReadBackAllowed() Then
                        ' Upper bound FileSize-1 gives exactly FileSize bytes. The int read below
                        ' covers all of them because Program stored only lengths divisible by 4.
                        Dim sourcebin As Byte() = New Byte(bc.BootloaderItems(bi).FileSize - 1) {}

                        Dim intArray As Integer() = CommData.GetAsInt32( _
                              PROCESS_TABLE_START_POSITION + startsector_bytes \ 4, bc.BootloaderItems(bi).FileSize \ 4, FirstArrayIndex.Zero)
                        Buffer.BlockCopy(intArray, 0, sourcebin, 0, sourcebin.Length)
                        bc.BootloaderItems(bi).Binfile = sourcebin
                    Else
                        Throw New AlreViaSystemException("The bootloader files cannot be read back from the AlreVia system, because it was explicitly disabled during programming.")
                    End If
                End If

                Dim timestampAsInteger(0) As Long
                ' Rejoins the low and high ints into one 64-bit value by copying 8 raw bytes. This
                ' mirrors the BitConverter split in CopyDateToBuffer.
                Buffer.BlockCopy(asInt32, (bi * 128 + PROC_TABLE_OFFSET_TIMESTAMP_LOW) * 4, timestampAsInteger, 0, 8)
                bc.BootloaderItems(bi).LastWriteTime = System.DateTime.FromBinary(timestampAsInteger(0))

                ' 257 bytes with only 256 filled, so the decoded text always ends in a zero byte,
                ' which the trim removes.
                Dim filename As Byte() = New Byte(MAX_FILENAME_LENGTH) {}
                Buffer.BlockCopy(asInt32, (bi * 128 + PROC_TABLE_OFFSET_FILENAME) * 4, filename, 0, MAX_FILENAME_LENGTH)
                Dim filenameString As String = ASCIIEncoding.UTF8.GetString(filename)
                Dim FilenameStringWithEndingZerosOnlyRemoved As String = filenameString.TrimEnd(New Char() {Chr(0)})
                bc.BootloaderItems(bi).Filename = FilenameStringWithEndingZerosOnlyRemoved
            End If
        Next
        Return bc
    End Function


    ''' <summary>
    ''' Sends the enable or disable command and waits, ignoring whether WaitForIdle reports a
    ''' cancel.
    ''' </summary>
    Public Sub Enable(ByVal enable As Boolean) Implements BootloaderInterface.Enable
        If Not CheckDriver() Then Exit Sub

        If enable Then
            SetVal(Offset_State, State.StartEnable)
        Else
            SetVal(Offset_State, State.StartDisable)
        End If
        WaitForIdle()
    End Sub

    ''' <summary>
    ''' Raised by CheckDriver with System_Not_Initialized when the controller does not pass the
    ''' checks; setting Cancel stops the operation before the system is booted.
    ''' </summary>
    Public Event BootloaderFeedback(ByVal feedback As BootloaderInterface.FeedBackEnum, ByVal cancelEvent As  _
      System.ComponentModel.CancelEventArgs) Implements BootloaderInterface.BootloaderFeedback

    ''' <summary>
    ''' Values run roughly from 2 to 100: 2, 10 and 15 during CheckDriver, 20 to 90 while polling,
    ''' then 100 when idle. Setting Cancel makes WaitForIdle return False.
    ''' </summary>
    Public Event BootloaderProgress(ByVal progress As Single, ByVal cancelEvent As  _
                    System.ComponentModel.CancelEventArgs) Implements BootloaderInterface.BootloaderProgress


    Private Sub SetVal(ByVal offset As Integer, ByVal value As Integer)
        CommData.SetAsInt32(offset, 1, New Integer() {value}, 0)
    End Sub

    Private Function GetVal(ByVal offset As Integer) As Integer
        Return CommData.GetAsInt32(offset, 1, FirstArrayIndex.Zero)(0)
    End Function

    ''' <summary>
    ''' Reads the state before the first sleep, so a controller that is already Idle returns at
    ''' once. A cancel returns False without writing the state slot.
    ''' </summary>
    Private Function WaitForIdle(Optional ByVal eventHandling As Boolean = True) As Boolean

        Dim CancelEventArgs As New System.ComponentModel.CancelEventArgs(False)
        While True
            Select Case CType(GetVal(Offset_State), State)
                Case State.Idle
                    Exit While
                Case State.ValueError
                    Throw New AlreViaSystemException("General error accessing flash")
                Case State.FlashError
                    Throw New AlreViaSystemException("Error accessing flash")
            End Select
            Threading.Thread.Sleep(250)
            If eventHandling Then
                Dim MaxSector As Integer = GetVal(Offset_MaxSector)
                Dim CurrentSector As Integer = GetVal(Offset_CurrentSector)
                ' Maps controller progress into the range 20 to 90, above the 2/10/15 steps that
                ' CheckDriver reports. At MaxSector 1000000 and CurrentSector 500000 this gives
                ' about 52.8.
                Dim progress As Single = 1.0F * CurrentSector * 70 / (MaxSector + QSPI_SECTOR_SIZE) + 20

                RaiseEvent BootloaderProgress(progress, CancelEventArgs)
                If CancelEventArgs.Cancel Then Return False
            End If
        End While
        If eventHandling Then
            RaiseEvent BootloaderProgress(100, CancelEventArgs)
            If CancelEventArgs.Cancel Then Return False
        End If
        Return True
    End Function

    Private Function CheckDriverHelper(ByVal rethrow As Boolean) As Boolean
        Try
            DebugWriteline("CDH1")
            ' FirstArrayIndex.One is requested, and the result is then indexed directly by the
            ' Offset_ constants.
            Dim BootloaderGlobals As Integer() = CommData.GetAsInt32(1, Offset_BootloaderAvailable, FirstArrayIndex.One)
            DebugWriteline("CDH2")
            If BootloaderGlobals(Offset_Version) <> CurrentVersion Then Return False
            DebugWriteline("CDH3")
            If BootloaderGlobals(Offset_MagicFlag) <> MagicFlag Then Return False
            DebugWriteline("CDH4")
            If BootloaderGlobals(Offset_MaxAllowedSector) <> QSPI_SIZE Then Return False
            DebugWriteline("CDH5")
            If BootloaderGlobals(Offset_QspiSectorSize) <> QSPI_SECTOR_SIZE Then Return False
            DebugWriteline("CDH6")
            If BootloaderGlobals(Offset_ProcessTableLength) <> PROCESS_TABLE_LENGTH Then Return False
            DebugWriteline("CDH7")
            If BootloaderGlobals(Offset_ProcessTableStartPosition) <> PROCESS_TABLE_START_POSITION Then Return False
            DebugWriteline("CDH8")

            ' Without events, so no progress is reported during checks. A flash error thrown here
            ' is swallowed as False unless rethrow is True.
            WaitForIdle(False)
            DebugWriteline("CDH9")
            If GetVal(Offset_BootloaderAvailable) <> 1 Then
                DebugWriteline("CDH10")
                ' Forces the rethrow, so a missing bootloader always reaches the caller as
                ' BootloaderNotAvailableException, whatever the argument was.
                rethrow = True
                Throw New BootloaderNotAvailableException()
            End If

            Return True
        Catch ex As Exception
            DebugWriteline("CDH11" + ex.StackTrace)
            If rethrow Then Throw
        End Try
        Return False
    End Function

    Private Function CheckDriver() As Boolean
        DebugWriteline("CheckDriver rein")
        If CheckDriverHelper(False) Then
            DebugWriteline("CheckDriver raus false1")
            Return True
        End If

        ' One CancelEventArgs is shared by the feedback event and the progress events below. Only
        ' the feedback event's Cancel is checked; a cancel set during the boot progress events is
        ' ignored.
        Dim cancelEventArgs As New System.ComponentModel.CancelEventArgs(False)
        RaiseEvent BootloaderFeedback(BootloaderInterface.FeedBackEnum.System_Not_Initialized, cancelEventArgs)
        If cancelEventArgs.Cancel Then
            DebugWriteline("CheckDriver raus e.cancle true")
            Return False
        End If

        RaiseEvent BootloaderProgress(2, cancelEventArgs)
        ' Boots the system, then loads and starts the bootloader process, then waits 100 ms before
        ' the second check. That check rethrows, so its exceptions reach the caller and a plain
        ' mismatch becomes AlreViaSystemException.
        _alreviaSystem.Boot(ProcessorType.T12_1)
        RaiseEvent BootloaderProgress(10, cancelEventArgs)
        Dim bootloaderProcess As New Process(_alreviaSystem, 14)
        bootloaderProcess.Load("AlreVia-X-Bootloader.TC1D")
        bootloaderProcess.Start()
        RaiseEvent BootloaderProgress(15, cancelEventArgs)
        Threading.Thread.Sleep(100)
        If Not CheckDriverHelper(True) Then
            DebugWriteline("CheckDriver raus exception")
            Throw New AlreViaSystemException("Could not load bootloader programming process.")
        Else
            DebugWriteline("CheckDriver raus ende true")
            Return True
        End If
    End Function

    Private Sub CopyDateToBuffer(ByVal Filename As String, ByVal Buffer() As Integer, ByVal BufferIndex As Integer)
        ' Takes the file's last write time as reported by File.GetLastWriteTime. The two ints
        ' written are its ToBinary bytes 0 to 3 and 4 to 7, for the low and high timestamp slots.
        Dim bytes As Byte() = System.BitConverter.GetBytes(File.GetLastWriteTime(Filename).ToBinary())
        Buffer(BufferIndex) = System.BitConverter.ToInt32(bytes, 0)
        Buffer(BufferIndex + 1) = System.BitConverter.ToInt32(bytes, 4)
    End Sub
    Private Sub CopyFilenameToBuffer(ByVal Filename As String, ByVal Buffer() As Integer, ByVal BufferIndex As Integer)
        ' The 257-byte buffer starts zeroed; only its first 256 bytes are copied into the 64 ints
        ' below, so names shorter than 256 bytes keep a trailing zero.
        Dim bytes As Byte() = ASCIIEncoding.UTF8.GetBytes(Filename)
        Dim filenameBytes As Byte() = New Byte(MAX_FILENAME_LENGTH) {}
        Dim pos As Integer = 0
        ' A name of 256 bytes or more is cut to its last 253 bytes behind "...". For a 300-byte
        ' name pos = 47, bytes 47 to 299 are kept, and 3 + 253 = 256 bytes are filled.
        If bytes.Length >= MAX_FILENAME_LENGTH Then
            pos = bytes.Length - MAX_FILENAME_LENGTH + 3
        End If
        ' A cut name skips non-ASCII bytes so the kept tail starts on an ASCII byte, not inside a
        ' multi-byte UTF-8 sequence.
        Do While (pos > 0 AndAlso pos < bytes.Length AndAlso bytes(pos) > 127)
            pos += 1
        Loop
        Dim targetPos As Integer = 0
        If pos > 0 Then
            filenameBytes(0) = Asc(".")
            filenameBytes(1) = Asc(".")
            filenameBytes(2) = Asc(".")
            targetPos = 3
        End If
        Do While (pos < bytes.Length)
            filenameBytes(targetPos) = bytes(pos)
            targetPos += 1
            pos += 1
        Loop

        ' Packs the first 256 bytes into 64 ints, exactly the span from PROC_TABLE_OFFSET_FILENAME
        ' up to PROC_TABLE_OFFSET_READBACK_ALLOWED.
        For i As Integer = 0 To 63
            Buffer(BufferIndex + i) = System.BitConverter.ToInt32(filenameBytes, i * 4)
        Next
    End Sub

End Class
End Namespace
Namespace Driver
''' <summary>
''' Thrown by CheckDriverHelper when the availability slot is not 1; GetBootloaderAvailable turns it
''' into False.
''' </summary>
Public Class BootloaderNotAvailableException
    Inherits SystemException

    Public Overrides ReadOnly Property Message As String
        Get
            Return "AlreVia system has no bootloader."
        End Get
    End Property
End Class
End Namespace
