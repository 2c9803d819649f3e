' Wraps one serial port that is opened at construction and read by a chain of asynchronous reads.
' Each completed read is copied into an array of exactly the bytes received and handed to the
' OnData callback, and then the next read is begun. Send writes only while the port is open.
' Dispose closes the port and waits for the last pending read to end.
Imports System.IO.Ports
Imports System.Text
Public Class SerialInterface
    Implements IDisposable
    Private WithEvents SerialPort As SerialPort
    Dim OnData_CB As Action(Of Byte())
    ''' <summary>
    ''' Result of the pending read; it stays Nothing if opening failed, which the null-conditional
    ''' wait in Dispose allows for.
    ''' </summary>
    Dim AsyncSerialReader As IAsyncResult
    Public Sub New(PortName As String, ByRef OnData As Action(Of Byte()))
        OnData_CB = OnData
        Me.SerialPort = New SerialPort()
        Me.SerialPort.PortName = PortName
        Try
            ' Settings are applied after opening, on the open port. If opening fails, the
            ' constructor returns with the port closed and no read started, so every Send returns
            ' False.
            Me.SerialPort.Open()
        Catch ex As Exception 'Port in use
            Exit Sub
        End Try

        Me.SerialPort.BaudRate = 19200
        Me.SerialPort.ReadTimeout = 3000
        ' Code page 28591 is ISO-8859-1, which maps each byte value 0 to 255 to the same character
        ' code; it affects text calls, not the byte reads on BaseStream.
        Me.SerialPort.Encoding = Encoding.GetEncoding(28591)

        Me.SerialPort.WriteTimeout = 3000
        SerialReadAsync()

    End Sub

    Public Function Send(data As Byte(), offset As Integer, length As Integer) As Boolean
        If Me.SerialPort.IsOpen Then
            ' A write blocked longer than WriteTimeout throws, and Send does not catch it.
            Me.SerialPort.Write(data, offset, length)
            Return True
        End If
        Return False
    End Function
    Sub SerialReadAsync()
        ' Bounds 0 To 2048 give 2049 bytes.
        Dim state_buffer As Byte() = New Byte(0 To 2048) {}
        ' The callback runs on a pool thread when a read completes; the state argument 0 is not
        ' read.
        AsyncSerialReader = SerialPort.BaseStream.BeginRead(state_buffer, 0, state_buffer.Length, Sub(ar)
                                                                                                      Try
                                                                                                          Dim numberOfBytes As Integer = SerialPort.BaseStream.EndRead(ar)
                                                                                                          Dim ActualData As Byte() = Nothing

                                                                                                          If numberOfBytes > state_buffer.Length Then numberOfBytes = state_buffer.Length

                                                                                                          ' A read of zero bytes gives ReDim 0 To -1, an empty
                                                                                                          ' array, which the callback still receives.
                                                                                                          ReDim ActualData(0 To numberOfBytes - 1)
                                                                                                          Buffer.BlockCopy(state_buffer, 0, ActualData, 0, numberOfBytes)

                                                                                                          OnData_CB.Invoke(
                                                                                                              ActualData
                                                                                                          )


                                                                                                          ' The next read is begun only after the callback
                                                                                                          ' returns, so callbacks never overlap and keep the
                                                                                                          ' order in which bytes arrived.
                                                                                                          SerialReadAsync()
                                                                                                      Catch ex As Exception
                                                                                                          ' A callback that threw, or a failed read, leaves an open
                                                                                                          ' port reading on. Mono ends a read that sees no byte within
                                                                                                          ' ReadTimeout with a TimeoutException, where .NET Framework
                                                                                                          ' returns zero bytes.
                                                                                                          If SerialPort.IsOpen Then
                                                                                                              ' BeginRead can still throw if the port closes
                                                                                                              ' between the IsOpen check and this call; the inner
                                                                                                              ' catch ends the chain quietly.
                                                                                                              Try
                                                                                                                  SerialReadAsync()
                                                                                                              Catch
                                                                                                              End Try
                                                                                                          End If
                                                                                                      End Try
                                                                                                  End Sub, 0)
    End Sub
    ''' <summary>
    ''' Exceptions from Close or the wait are swallowed, and disposedValue is set even when
    ''' disposing is False.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)


        If Not Me.disposedValue Then
            If disposing Then
                Try
                    Me.SerialPort.Close()
                    ' Under Mono a pending read outlives Close until bytes come or ReadTimeout passes,
                    ' and would then read from a port opened after it; it is let end first.
                    AsyncSerialReader?.AsyncWaitHandle.WaitOne(Me.SerialPort.ReadTimeout)
                Catch ex As Exception

                End Try
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub



    Private disposedValue As Boolean
End Class
