' Defines the language codes as an enumeration starting at zero.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modLanguages
	
	Public Enum languages
		''' <summary>
		''' Unnumbered members count on from here: english 1, spanish 2, german 3.
		''' </summary>
		french = 0
		english
		spanish
		german
	End Enum
	
	
End Module
