' Stand-in for the board's Arduino command-line tool that TorneRex IDE ships (the board package and the
' board are the maker's and cannot be had). It builds the sketch for an ATmega328P at 16 MHz with Debian's
' gcc-avr, avr-libc and arduino-core-avr, and "uploads" by writing the Intel HEX to the port.
Module Program
    Const Hw As String = "/usr/share/arduino/hardware/arduino/avr"
    Const Flags As String = "-mmcu=atmega328p -DF_CPU=16000000L -DARDUINO=10807 -DARDUINO_AVR_UNO -DARDUINO_ARCH_AVR -I" &
        Hw & "/cores/arduino -I" & Hw & "/variants/standard"
    Const CFlags As String = "-c -g -Os -w -std=gnu11 -ffunction-sections -fdata-sections "
    ' DECIMAL_DIG: gcc-avr 5's float.h leaves it out of C++, and the core's WString.cpp needs it.
    Const CppFlags As String = "-c -g -Os -w -std=gnu++11 -fpermissive -fno-exceptions -ffunction-sections -fdata-sections -fno-threadsafe-statics -DDECIMAL_DIG=__DECIMAL_DIG__ "
    Dim Verbose As Boolean

    Function Main(args As String()) As Integer
        Dim board = "", port = "", sketch = ""
        Dim upload = False
        Dim i = 0
        While i < args.Length
            Select Case args(i)
                Case "--board" : i += 1 : board = args(i)
                Case "--port" : i += 1 : port = args(i)
                Case "--verbose" : Verbose = True
                Case "--upload" : upload = True
                Case Else : sketch = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, args(i))
            End Select
            i += 1
        End While
        If board <> "TorneRex:avr:gp8" Then
            Console.Error.WriteLine("error: unknown board " & board)
            Return 1
        End If

        Dim build = Path.Combine(Path.GetTempPath(), "avr_compile" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(build)
        Try
            Dim name = Path.Combine(build, Path.GetFileName(sketch))
            If Not Run("avr-g++", CppFlags & Flags & " -include Arduino.h -x c++ " & Q(sketch) & " -o " & Q(name & ".o")) Then Return 1
            Dim objects = ""
            For Each f In Directory.GetFiles(Hw & "/cores/arduino")
                Dim o = Q(Path.Combine(build, Path.GetFileName(f) & ".o"))
                Dim ok As Boolean
                Select Case Path.GetExtension(f)
                    Case ".c" : ok = Run("avr-gcc", CFlags & Flags & " " & Q(f) & " -o " & o)
                    Case ".cpp" : ok = Run("avr-g++", CppFlags & Flags & " " & Q(f) & " -o " & o)
                    Case ".S" : ok = Run("avr-gcc", "-c -g -x assembler-with-cpp " & Flags & " " & Q(f) & " -o " & o)
                    Case Else : Continue For
                End Select
                If Not ok Then Return 1
                objects &= " " & o
            Next
            Dim core = Q(Path.Combine(build, "core.a"))
            If Not Run("avr-ar", "rcs " & core & objects) Then Return 1
            If Not Run("avr-gcc", "-w -Os -g -Wl,--gc-sections -mmcu=atmega328p -o " & Q(name & ".elf") & " " & Q(name & ".o") & " " & core & " -lm") Then Return 1
            If Not Run("avr-objcopy", "-O ihex -R .eeprom " & Q(name & ".elf") & " " & Q(name & ".hex")) Then Return 1

            Dim hex = File.ReadAllText(name & ".hex")
            Dim size = 0
            For Each line In hex.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If line.Substring(7, 2) = "00" Then size += Convert.ToInt32(line.Substring(1, 2), 16)
            Next
            Console.WriteLine("Sketch uses {0} bytes ({1}%) of program storage space. Maximum is 32256 bytes.", size, size * 100 \ 32256)
            If Not upload Then Return 0

            Dim device As FileStream
            Try
                ' The port is opened as a plain file with no baud rate or board reset, and the
                ' text is written without any handshake, whereas avrdude talks to the board's
                ' bootloader to program and check the flash.
                device = New FileStream(port, FileMode.Open, FileAccess.Write)
            Catch
                Console.Error.WriteLine("avrdude: ser_open(): can't open device """ & port & """")
                Console.Error.WriteLine("avrdude: stk500_recv(): programmer is not responding")
                Return 1
            End Try
            Console.WriteLine("avrdude: writing flash ({0} bytes)", size)
            Using device
                Dim bytes = Text.Encoding.ASCII.GetBytes(hex)
                device.Write(bytes, 0, bytes.Length)
            End Using
            Console.WriteLine("avrdude done.  Thank you.")
            Return 0
        Finally
            Directory.Delete(build, True)
        End Try
    End Function

    Function Q(s As String) As String
        Return """" & s & """"
    End Function

    ' Runs a tool; its own output goes straight to ours (the same pipes), so lines keep their order.
    Function Run(tool As String, arguments As String) As Boolean
        If Verbose Then Console.WriteLine(tool & " " & arguments)
        Dim psi As New ProcessStartInfo(tool, arguments) With {.UseShellExecute = False}
        psi.EnvironmentVariables("LC_ALL") = "C" ' plain ASCII quotes in the compilers' messages
        Dim p = Process.Start(psi)
        p.WaitForExit()
        Return p.ExitCode = 0
    End Function
End Module
