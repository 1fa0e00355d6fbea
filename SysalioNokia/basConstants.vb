''' <summary>
''' Holds two shared integer length constants, one for non-concatenated and one for concatenated
''' use.
''' </summary>
Module basConstants
	Public Const NonConcatenatedLength As Integer = 160
	Public Const ConcatenatedLength As Integer = 153
End Module
