' A single shared skin collection that exposes SVG icons through a repository. Every icon property
' loads its image from resources on each read. Dialog icons pass Icon.Dialog to the loader, and
' the others use the loader's default. The constants build WPF pack URIs for toast icon resources,
' and AllowSkinMenuScaleFactor is fixed to False.
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraEditors
Imports DorraLor.DxFw.Interfaces

Namespace DxFw
	Public Class Skins
		Implements ISkinCollection

		''' <summary>
		''' The constructor is private, so this field holds the only instance.
		''' </summary>
		Friend Shared ReadOnly Instance As New Skins()

		Private Const PackURI As String = "pack://application:,,,/DorraLor.DxFw"
		''' <summary>
		''' Pack URI of the ToastIcons resource folder; a file name appended to it addresses one
		''' icon.
		''' </summary>
		Protected Const ToastIconsPackUri As String = PackURI & ";component/Resources/ToastIcons/"

		''' <summary>
		''' Created with the instance and never replaced, because the field is ReadOnly.
		''' </summary>
		Public ReadOnly Icons As ISkinbareIconRepository = New SkinBareIconRepository()

		''' <summary>
		''' Nothing is cached here; each getter calls GetSvgImageFromResource again on every read.
		''' </summary>
		Private Class SkinBareIconRepository
			Implements ISkinbareIconRepository

			Private ImageCollection As DevExpress.Utils.ImageCollection

			Public ReadOnly Property Audit As SvgImage Implements ISkinbareIconRepository.Audit
				Get
                    Return Utils.mUtils.GetSvgImageFromResource("User", Icon.Dialog)
                End Get
			End Property

			Public ReadOnly Property Archive As SvgImage Implements ISkinbareIconRepository.Archive
				Get
                    Return Utils.mUtils.GetSvgImageFromResource("Archive", Icon.Dialog)
                End Get
            End Property

			Public ReadOnly Property Debug As SvgImage Implements ISkinbareIconRepository.Debug
				Get
					Return Utils.mUtils.GetSvgImageFromResource("Debug", Icon.Dialog)
				End Get
            End Property

            Public ReadOnly Property User As SvgImage Implements ISkinbareIconRepository.User
                Get
                    Return Utils.mUtils.GetSvgImageFromResource("User", Icon.Dialog)
                End Get
            End Property

            Public ReadOnly Property Password As SvgImage Implements ISkinbareIconRepository.Password
                Get
                    Return Utils.mUtils.GetSvgImageFromResource("Password", Icon.Dialog)
                End Get
            End Property

            Public ReadOnly Property Phone As SvgImage Implements ISkinbareIconRepository.Phone
                Get
                    Return Utils.mUtils.GetSvgImageFromResource("Phone", Icon.Dialog)
                End Get
            End Property


            Public ReadOnly Property Email As SvgImage Implements ISkinbareIconRepository.Email
				Get
					Return Utils.mUtils.GetSvgImageFromResource("Email", Icon.Dialog)
				End Get
			End Property

			Public ReadOnly Property Send As SvgImage Implements ISkinbareIconRepository.Send
				Get
					Return Utils.mUtils.GetSvgImageFromResource("Send", Icon.Dialog)
				End Get
			End Property

			Public ReadOnly Property Receive As SvgImage Implements ISkinbareIconRepository.Receive
				Get
					Return Utils.mUtils.GetSvgImageFromResource("Receive", Icon.Dialog)
				End Get
			End Property


			Public ReadOnly Property New1 As SvgImage Implements ISkinbareIconRepository.New1
				Get
					' From here on the loader is called with only the resource name, without
					' Icon.Dialog.
					Return Utils.mUtils.GetSvgImageFromResource("New")
				End Get
			End Property

			Public ReadOnly Property DuplicateItem As SvgImage Implements ISkinbareIconRepository.DuplicateItem
				Get
					Return Utils.mUtils.GetSvgImageFromResource("DuplicateItem")
				End Get
			End Property

			Public ReadOnly Property Delete As SvgImage Implements ISkinbareIconRepository.Delete
				Get
					Return Utils.mUtils.GetSvgImageFromResource("Delete")
				End Get
			End Property

			Public ReadOnly Property Edit As SvgImage Implements ISkinbareIconRepository.Edit
				Get
					Return Utils.mUtils.GetSvgImageFromResource("Edit")
				End Get
			End Property

			Public ReadOnly Property AddItem As SvgImage Implements ISkinbareIconRepository.AddItem
				Get
					' The resource name differs from the property name: AddItem loads "AddRow".
					Return Utils.mUtils.GetSvgImageFromResource("AddRow")
				End Get
			End Property

			Public ReadOnly Property RibbonType As SvgImage Implements ISkinbareIconRepository.RibbonType
				Get
					' RibbonType loads "Ribbon", and UseRts below loads "UseRts16".
					Return Utils.mUtils.GetSvgImageFromResource("Ribbon")
				End Get
			End Property

			Public ReadOnly Property UseRts As SvgImage Implements ISkinbareIconRepository.UseRts
				Get
					Return Utils.mUtils.GetSvgImageFromResource("UseRts16")
				End Get
			End Property

		End Class

		''' <summary>
		''' Private, so no code outside the class can create an instance beside Instance.
		''' </summary>
		Private Sub New()
		End Sub

		#Region "Autorelease (erzwingt neustart)"
		''' <summary>
		''' Initialized to False and read-only, so it keeps that value for the lifetime of the
		''' instance.
		''' </summary>
		Public ReadOnly Property AllowSkinMenuScaleFactor As Boolean = False Implements ISkinCollection.AllowSkinMenuScaleFactor
	
	#End Region

    End Class


End Namespace
