#Region "CMousePtr class Declarations (Do not translate)"
Option Strict Off
Option Explicit On
#End Region
#Region "CMousePtr class"
''' <summary>
''' This class sets up an object to hold a default mouse pointer (the arrow or empty
''' circle), and changes the mouse pointer to the hourglass.  When the mouse pointer
''' is released, or control passes from the object in which it was defined, the mouse
''' pointer automatically reverts to the pointer that was defined before.
''' </summary>
Friend Class CMousePtr
#Region "CMousePtr class Variable Declarations"
	'Local variable to hold the current mouse pointer so it
	'can be reset when this object is destroyed
	Dim m_lMousePointer As System.Windows.Forms.Cursor
#End Region
#Region "Class_Initialize - Constructor associated with the CMousePtr class"
	Private Sub Class_Initialize()
		
		' The pointer in effect is saved before the hourglass replaces it, so the later
		' restore returns to that pointer and not always to the arrow.
		m_lMousePointer = System.Windows.Forms.Cursor.Current 'get the current mouse pointer
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor 'change it to the hourglass
		
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize()
	End Sub
#End Region
#Region "Class_Terminate - Destructor executed when the CMousePtr class goes out of scope"
       Private Sub Class_Terminate()

           System.Windows.Forms.Cursor.Current = m_lMousePointer

       End Sub
	Protected Overrides Sub Finalize()
		' The pointer is restored only through Finalize, which runs when the garbage collector
		' finalizes this object on its finalizer thread, not when a variable leaves scope.
		Class_Terminate()
		MyBase.Finalize()
	End Sub
#End Region
End Class
#End Region
