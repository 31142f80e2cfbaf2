''' <summary>
''' LaserMonitor shows the pulse counts; "set NAME VALUE" records one value, "reset" removes both
''' counts.
''' </summary>
Module Program

    ''' <summary>
    ''' Returns 0 on success, 1 when any registry step throws (its message goes to standard error)
    ''' and 2 for unrecognised arguments.
    ''' </summary>
    Function Main(ByVal args As String()) As Integer
        Try
            If args.Length = 0 Then
                ' Throws, and so exits with 1, when the folder is missing, as after a reset.
                REG_GetAllValues()
                Console.WriteLine("Total laser pulse count: " & LaserTotalPulseCount)
                Console.WriteLine("Pulse count at the last gas exchange: " & LastGasExchangeTotalPulseCount)
                ' & binds looser than -, so the difference is computed first: counts of 1500 and
                ' 1000 print 500.
                Console.WriteLine("Shots since the last gas exchange: " & LaserTotalPulseCount - LastGasExchangeTotalPulseCount)
            ElseIf args(0) = "set" AndAlso args.Length = 3 Then
                REG_WriteKey(RegistryDirName, args(1), args(2))
            ElseIf args(0) = "reset" Then
                REG_DelKey(RegistryDirName)
            Else
                Console.WriteLine("Usage: LaserMonitor [set NAME VALUE | reset]")
                Return 2
            End If
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

End Module
