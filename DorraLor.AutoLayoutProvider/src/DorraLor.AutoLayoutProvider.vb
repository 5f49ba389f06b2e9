Imports System.ComponentModel
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.AutoLayoutProvider.Co


''' <summary>
''' This class is responsible for making the common settings.
''' </summary>
Public Class GlobalSettings

	''' <summary>
	''' Stays Nothing until TypesToUse is first read; the property getter creates and fills it.
	''' </summary>
	Private Shared mTypesToUse As Global.DorraLor.AutoLayoutProvider.TypesToUse.TypesToUse = Nothing
	Private Shared mTexts As Helpers.cTexts

	''' <summary>
	''' A central place for access to all components that can be used.<br/>
	''' To add your own components add types to the list via additional code.
	''' <example>
	'''             Code:<br/>
	''' <code>
	'''         ' Allow the user also to save the font and backcolor.
	''' DorraLor.AutoLayoutProvider.GlobalSettings.TypesToUse.AddControlType(GetType(Button), "Text;Enabled;Font", "BackColor")
	''' </code>
	''' 1: Parameter : The Type to both save and restore, like Button<br/>
	''' 2: Parameter : Optional: The properties that will both be saved and restored if specified, otherwise all properties will be used.<br/>
	''' 3: Parameter : Optional: The properties that will only be restored if specified.<br/>
	''' <example>
	'''        Additional Information:
	''' <code>'Also you can remove components from the list
	''' If you don't like to use the DateTimePicker component then you can remove this one from the list with the following code.
	''' DorraLor.AutoLayoutProvider.GlobalSettings.TypesToUse.RemoveControlType(GetType(DateTimePicker))</code>
	''' </example>
	''' </example>
	''' </summary>
	Public Shared ReadOnly Property TypesToUse As Global.DorraLor.AutoLayoutProvider.TypesToUse.TypesToUse
		Get
			' Created and filled with InitStandard only on first access. Later reads return
			' the same Shared instance, so types added or removed through this property stay
			' in effect for the whole process.
			If mTypesToUse Is Nothing Then
				mTypesToUse = New Global.DorraLor.AutoLayoutProvider.TypesToUse.TypesToUse
				mTypesToUse.InitStandard()
			End If
			Return mTypesToUse
		End Get
	End Property
	''' <summary>
	''' Try to find a component and use this to load or user defined settings.<br/>
	''' The class will/should search for the itemname in a collectionname inside a title list (vb file) by the itemname.<br/>
	''' Itemname is the component name, collectionname is a controlcontainer for example 'Controls' from a panel.<br/>
	''' Title is for example: 'ABC' from 'ABC - This is the complete path' and is also the keyname in a database table. The last is the complete path.
	''' The title will be resolved by the component then is passed to the database code that will then add all settings from the TitleList.
	''' </summary>
	''' <returns></returns>
	Public Shared ReadOnly Property Texts As Helpers.cTexts
		Get
			' Created on first read; every later read returns the same Shared instance, so
			' changes to it are seen everywhere.
			If mTexts Is Nothing Then mTexts = New Helpers.cTexts
			Return mTexts
		End Get
	End Property

	''' <summary>
       ''' To ensure that the path to a specific control - e.g. TextBox4 in panel2 in form1 - is unique an identifier must be associated with each level in the hierarchy. 
       ''' This is just a separator between the single keys/parts. The default is "_".
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Public Shared Property KeyPathLimiter As String = "_"

	''' <summary>
	''' Normally you will not want to change this settings. Documentation only for completeness!
	''' Settings that the component must in the database or in some other source.<br/>
	''' Title: Unique section of a Toolboxitem_ItemName<br/>
	''' Toolboxitem important as to be sure that we combine the right control with the right code<br/>
	''' Itemname: unique name of a Toolboxitem inside his collection<br/>
	''' Collectionname: Name of the parent component collection for example 'Controls'<br/>
	''' KeyPathLimiter ([Then specify]) does connect all the identifiers of the items in the path.<br/>
	''' Connect Title (if necessary), Toolbox-/class name, Itemname, Parent components and his Collectionname. <br/>
	''' Title / Toolboxname / Itemname / ... / Collectionname of the first level parent<br/>
	''' KeyConnectionString is the database connectionstring.<br/>
	''' TableName - The name of the Table were all the follow Columnnames are in. Structure:<br/>
	''' Columnname to save the previous listed values for later selection / to find the right entry<br/>
	''' System.Int32 for the return of the newIndex used to update / delete the entry later<br/>
	''' System.String used by default the .Net Framework when serialize<br/>
	''' System.Byte() used by default the .Net Framework when serialize<br/>
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Property DatabaseHelper As Helpers.LoadSaveDatabaseHelper = New Helpers.LoadSaveDatabaseHelper

	''' <summary>
	''' Default = true, all information get packed into one byte array<br/>
	''' Don't change this without a thorough conversation with yourself.<br/>
	''' A full byte array like the .Net Framework uses is preferred<br/>
	''' instead of a lot of byte arrays you store for example into the registry. <br/>
	''' </summary>
	Public Shared PackLayoutBlobs As Boolean = True

End Class

   ''' <summary>
   ''' Events for the layout
   ''' </summary>
   ''' <remarks></remarks>
   Public Class GlobalEvents
       ''' <summary>
       ''' Raised after a layout has been restored, through either OnLayoutRestored overload.
       ''' </summary>
       Public Shared Event LayoutRestored As EventHandler(Of LayoutRestoredEventArgs)
       ''' <summary>
       ''' Builds the args, raises the event and returns the same args object, so the caller sees
       ''' any UseComponent or Component a handler replaced.
       ''' </summary>
       Public Shared Function OnLayoutRestored(ByVal Sender As Object, ByVal UseComponent As Helpers.cUseComponent, Component As Component) As LayoutRestoredEventArgs
           Dim e As New LayoutRestoredEventArgs(UseComponent, Component)
           OnLayoutRestored(Sender, e)
           Return e
       End Function
       ''' <summary>
       ''' With no handlers attached RaiseEvent does nothing. Handlers run one after another on the
       ''' calling thread and all share this one args object.
       ''' </summary>
       Public Shared Sub OnLayoutRestored(ByVal Sender As Object, ByVal e As LayoutRestoredEventArgs)
           RaiseEvent LayoutRestored(Sender, e)
       End Sub
       Public Class LayoutRestoredEventArgs
           Inherits EventArgs
           ''' <summary>
           ''' Settable, so a handler can swap the value before the caller reads the args back.
           ''' </summary>
           Public Property UseComponent As Helpers.cUseComponent
           Public Property Component As Component
           Sub New(ByVal UseComponent As Helpers.cUseComponent, ByVal Component As Component)
               Me.UseComponent = UseComponent
               Me.Component = Component
           End Sub
       End Class
       ''' <summary>
       ''' Raised before a layout is restored. Handlers can set Cancel on the args.
       ''' </summary>
       Public Shared Event LayoutRestoring As EventHandler(Of LayoutRestoringEventArgs)
       ''' <summary>
       ''' Returns the args after all handlers have run, so the caller can read Cancel. If several
       ''' handlers set Cancel, the last one to write it wins.
       ''' </summary>
       Public Shared Function OnLayoutRestoring(ByVal Sender As Object, ByVal UseComponent As Helpers.cUseComponent, Component As Component) As LayoutRestoringEventArgs
           Dim e As New LayoutRestoringEventArgs(UseComponent, Component)
           OnLayoutRestoring(Sender, e)
           Return e
       End Function
       Public Shared Sub OnLayoutRestoring(ByVal Sender As Object, ByVal e As LayoutRestoringEventArgs)
           RaiseEvent LayoutRestoring(Sender, e)
       End Sub
       ''' <summary>
       ''' Derives from LayoutRestoredEventArgs, so code that takes the base type also accepts
       ''' these args.
       ''' </summary>
       Public Class LayoutRestoringEventArgs
           Inherits LayoutRestoredEventArgs
           Sub New(ByVal UseComponent As Helpers.cUseComponent, ByVal Component As Component)
               MyBase.New(UseComponent, Component)
               ' Cancel starts False and stays False unless a handler sets it.
               Me.Cancel = False
           End Sub
           Public Property Cancel As Boolean
       End Class
   End Class
