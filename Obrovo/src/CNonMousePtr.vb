#Region "CNonMousePtr class Declarations (Do not translate)"
Option Strict Off
Option Explicit On
#End Region
#Region "CNonMousePtr class"
''' <summary>
''' This class sets up an object to hold a non-mouse pointer (the
''' arrow or empty circle).  For example when launching a stand alone
''' application the pointer is arrow.
''' </summary>
Friend Class CNonMousePtr
	Implements System.IDisposable
#Region "CNonMousePtr class Variable Declarations"
	'Local variable to hold the current mouse pointer so it
	'can be reset when this object is destroyed
	Dim m_lMousePointer As System.Windows.Forms.Cursor
#End Region
#Region "Class_Initialize - Constructor associated with the CNonMousePtr class"
	Private Sub Class_Initialize()
		
		' The current pointer is saved before the arrow is shown, so finalization can put it
		' back.
		m_lMousePointer = System.Windows.Forms.Cursor.Current 'get the current mouse pointer
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default 'change it to the arrow
		
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize()
	End Sub
#End Region
#Region "Class_Terminate - Destructor executed when the CNonMousePtr class goes out of scope"
       Private Sub Class_Terminate()

           System.Windows.Forms.Cursor.Current = m_lMousePointer

       End Sub
	Protected Overrides Sub Finalize()
		' Without a Dispose call the pointer is restored here, when the garbage collector
		' finalizes the object.
		Class_Terminate()
		MyBase.Finalize()
	End Sub
	''' <summary>
	''' Restores the pointer at once, as at the end of a Using block, and not again on finalizing.
	''' </summary>
	Public Sub Dispose() Implements System.IDisposable.Dispose
		Class_Terminate()
		System.GC.SuppressFinalize(Me)
	End Sub
#End Region
End Class
#End Region
