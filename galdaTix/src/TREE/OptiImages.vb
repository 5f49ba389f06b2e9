' Loads a fixed set of small icons and bitmaps from the project resources into per-instance fields
' and exposes each one through a read/write property. TO_ImageList then walks the public
' properties by reflection and copies every Bitmap- or Icon-typed value into a new ImageList,
' keyed by the property name. A caller can swap any picture through its property before building
' the list, and the swap shows up under the same key. No other state is shared, and the class
' needs no particular order of calls beyond setting properties before TO_ImageList.
Imports System
Imports System.Reflection

Namespace TREE
	Public Class OptiImages
		''' <summary>
		''' Field initializers run for each new instance, so every OptiImages starts with the
		''' default resource set, and changing one instance's properties does not affect other
		''' instances.
		''' </summary>
		Private mSnips As Drawing.Bitmap = My.Resources.cut_16_blau
		Private mSnip As Drawing.Bitmap = My.Resources.cut_16gelb
		''' <summary>
		''' Whether a field is Icon or Bitmap has to match its property's declared type, because
		''' TO_ImageList picks the ImageList.Add overload from the property type, not from the
		''' stored object.
		''' </summary>
		Private mHoles_Dim1 As Drawing.Icon = My.Resources.Holes_d1_16
		Private mHoles_Dim2 As Drawing.Icon = My.Resources.Holes_d2_16
		Private mHole_Dim1 As Drawing.Icon = My.Resources.Hole_d1_16
		Private mHole_Dim2 As Drawing.Icon = My.Resources.Hole_d2_16
		Private mCutWidth As Drawing.Icon = My.Resources.Schnittbreite_16
		Private mDimension As Drawing.Icon = My.Resources.Dimension_16
		''' <summary>
		''' Optimization, Packages_Dim1 and Packages_Dim2 all load the same resource, so the built
		''' list holds that picture three times under three different keys.
		''' </summary>
		Private mOptimization As Drawing.Bitmap = My.Resources.component_16x16_32
		Private mOpti_Dim1 As Drawing.Icon = My.Resources.CutOpt1d_16x16
		Private mOpti_Dim2 As Drawing.Icon = My.Resources.CutOpti2d_16
		Private mOpti_Dim1and2 As Drawing.Icon = My.Resources.Dim1und2_16
		Private mBlancs_Dim1 As Drawing.Icon = My.Resources.Blancs_d1_16
		Private mBlancs_Dim2 As Drawing.Icon = My.Resources.Blancs_16
		Private mBlanc_Dim1 As Drawing.Icon = My.Resources.Blanc_d1_16
		Private mBlanc_Dim2 As Drawing.Icon = My.Resources.Blanc_16
		Private mCuts_Dim1 As Drawing.Icon = My.Resources.Cuts_d1_16
		Private mCuts_Dim2 As Drawing.Icon = My.Resources.Cuts_16
		Private mCut_Dim1 As Drawing.Icon = My.Resources.Cut_d1_16
		Private mCut_Dim2 As Drawing.Icon = My.Resources.Cut_16
		Private mPackages_Dim1 As Drawing.Bitmap = My.Resources.component_16x16_32
		Private mPackages_Dim2 As Drawing.Bitmap = My.Resources.component_16x16_32
		Private mPackage_Dim1 As Drawing.Icon = My.Resources.Package_d1_16
		Private mPackage_Dim2 As Drawing.Icon = My.Resources.Package_d2_16
		Private mPositions_Dim1 As Drawing.Icon = My.Resources.Positions_d1_16
		Private mPositions_Dim2 As Drawing.Icon = My.Resources.Positions_d2_16
		Private mPosition_Dim1 As Drawing.Icon = My.Resources.Position_d1_16
		Private mPosition_Dim2 As Drawing.Icon = My.Resources.Position_d2_16
		Private mSourceData As Drawing.Bitmap = My.Resources.data_16x16_32
		Private mCalculator As Drawing.Bitmap = My.Resources.calculator_16x16_32
		Private mSummation As Drawing.Bitmap = My.Resources.Summe_16_16x16_0
		Private mBallBlue As Drawing.Bitmap = My.Resources.ball_blue_16x16_32
		Private mBallGreen As Drawing.Bitmap = My.Resources.ball_green_16x16_32
		Private mBallYellow As Drawing.Bitmap = My.Resources.ball_yellow_16x16_32
		''' <summary>
		''' The property that exposes this field is named RestLst, not Rests, and the ImageList key
		''' comes from the property name, so callers must look it up as "RestLst".
		''' </summary>
		Private mRests As Drawing.Icon = My.Resources.breakpoints_16x16_32
		Private mRest As Drawing.Icon = My.Resources.breakpoint_16x16_32
		Private mEmpty As Drawing.Icon = My.Resources.leer
		Private mLupe As Drawing.Icon = My.Resources.magnify_16x16_32weiss
		Private mSubProject As Drawing.Icon = My.Resources.Rechteck_16
		Private mTimer As Drawing.Icon = My.Resources.Timer16
		Private mTime As Drawing.Icon = My.Resources.Time
		Private mTimeElement As Drawing.Icon = My.Resources.TimeElement


		''' <summary>
		''' Every property below is a plain get/set over its backing field with no validation or
		''' change notification, so a replacement only takes effect in lists built later by
		''' TO_ImageList.
		''' </summary>
		Public Property Snips As Drawing.Bitmap
			Get
				Return mSnips
			End Get
			Set
				mSnips = Value
			End Set
		End Property

		Public Property Snip As Drawing.Bitmap
			Get
				Return mSnip
			End Get
			Set
				mSnip = Value
			End Set
		End Property

		Public Property Holes_Dim1 As Drawing.Icon
			Get
				Return mHoles_Dim1
			End Get
			Set
				mHoles_Dim1 = Value
			End Set
		End Property

		Public Property Holes_Dim2 As Drawing.Icon
			Get
				Return mHoles_Dim2
			End Get
			Set
				mHoles_Dim2 = Value
			End Set
		End Property

		Public Property Hole_Dim1 As Drawing.Icon
			Get
				Return mHole_Dim1
			End Get
			Set
				mHole_Dim1 = Value
			End Set
		End Property

		Public Property Hole_Dim2 As Drawing.Icon
			Get
				Return mHole_Dim2
			End Get
			Set
				mHole_Dim2 = Value
			End Set
		End Property

		Public Property CutWidth As Drawing.Icon
			Get
				Return mCutWidth
			End Get
			Set
				mCutWidth = Value
			End Set
		End Property

		Public Property Dimension As Drawing.Icon
			Get
				Return mDimension
			End Get
			Set
				mDimension = Value
			End Set
		End Property

		Public Property Optimization As Drawing.Bitmap
			Get
				Return mOptimization
			End Get
			Set
				mOptimization = Value
			End Set
		End Property


		Public Property Opti_Dim1 As Drawing.Icon
			Get
				Return mOpti_Dim1
			End Get
			Set
				mOpti_Dim1 = Value
			End Set
		End Property


		Public Property Opti_Dim2 As Drawing.Icon
			Get
				Return mOpti_Dim2
			End Get
			Set
				mOpti_Dim2 = Value
			End Set
		End Property

		Public Property Opti_Dim1and2 As Drawing.Icon
			Get
				Return mOpti_Dim1and2
			End Get
			Set
				mOpti_Dim1and2 = Value
			End Set
		End Property


		Public Property Blancs_Dim1 As Drawing.Icon
			Get
				Return mBlancs_Dim1
			End Get
			Set
				mBlancs_Dim1 = Value
			End Set
		End Property

		Public Property Blancs_Dim2 As Drawing.Icon
			Get
				Return mBlancs_Dim2
			End Get
			Set
				mBlancs_Dim2 = Value
			End Set
		End Property

		Public Property Blanc_Dim1 As Drawing.Icon
			Get
				Return mBlanc_Dim1
			End Get
			Set
				mBlanc_Dim1 = Value
			End Set
		End Property

		Public Property Blanc_Dim2 As Drawing.Icon
			Get
				Return mBlanc_Dim2
			End Get
			Set
				mBlanc_Dim2 = Value
			End Set
		End Property

		Public Property Cuts_Dim1 As Drawing.Icon
			Get
				Return mCuts_Dim1
			End Get
			Set
				mCuts_Dim1 = Value
			End Set
		End Property

		Public Property Cuts_Dim2 As Drawing.Icon
			Get
				Return mCuts_Dim2
			End Get
			Set
				mCuts_Dim2 = Value
			End Set
		End Property

		Public Property Cut_Dim1 As Drawing.Icon
			Get
				Return mCut_Dim1
			End Get
			Set
				mCut_Dim1 = Value
			End Set
		End Property

		Public Property Cut_Dim2 As Drawing.Icon
			Get
				Return mCut_Dim2
			End Get
			Set
				mCut_Dim2 = Value
			End Set
		End Property

		Public Property Packages_Dim1 As Drawing.Bitmap
			Get
				Return mPackages_Dim1
			End Get
			Set
				mPackages_Dim1 = Value
			End Set
		End Property

		Public Property Packages_Dim2 As Drawing.Bitmap
			Get
				Return mPackages_Dim2
			End Get
			Set
				mPackages_Dim2 = Value
			End Set
		End Property

		Public Property Package_Dim1 As Drawing.Icon
			Get
				Return mPackage_Dim1
			End Get
			Set
				mPackage_Dim1 = Value
			End Set
		End Property

		Public Property Package_Dim2 As Drawing.Icon
			Get
				Return mPackage_Dim2
			End Get
			Set
				mPackage_Dim2 = Value
			End Set
		End Property

		Public Property Positions_Dim1 As Drawing.Icon
			Get
				Return mPositions_Dim1
			End Get
			Set
				mPositions_Dim1 = Value
			End Set
		End Property

		Public Property Positions_Dim2 As Drawing.Icon
			Get
				Return mPositions_Dim2
			End Get
			Set
				mPositions_Dim2 = Value
			End Set
		End Property

		Public Property Position_Dim1 As Drawing.Icon
			Get
				Return mPosition_Dim1
			End Get
			Set
				mPosition_Dim1 = Value
			End Set
		End Property

		Public Property Position_Dim2 As Drawing.Icon
			Get
				Return mPosition_Dim2
			End Get
			Set
				mPosition_Dim2 = Value
			End Set
		End Property

		Public Property SourceData As Drawing.Bitmap
			Get
				Return mSourceData
			End Get
			Set
				mSourceData = Value
			End Set
		End Property

		Public Property Calculator As Drawing.Bitmap
			Get
				Return mCalculator
			End Get
			Set
				mCalculator = Value
			End Set
		End Property

		Public Property Summation As Drawing.Bitmap
			Get
				Return mSummation
			End Get
			Set
				mSummation = Value
			End Set
		End Property

		Public Property BallBlue As Drawing.Bitmap
			Get
				Return mBallBlue
			End Get
			Set
				mBallBlue = Value
			End Set
		End Property

		Public Property BallGreen As Drawing.Bitmap
			Get
				Return mBallGreen
			End Get
			Set
				mBallGreen = Value
			End Set
		End Property

		Public Property BallYellow As Drawing.Bitmap
			Get
				Return mBallYellow
			End Get
			Set
				mBallYellow = Value
			End Set
		End Property

		''' <summary>
		''' Key example: TO_ImageList adds this icon under "RestLst", while Snips above is added
		''' under "Snips" with the value of mSnips.
		''' </summary>
		Public Property RestLst As Drawing.Icon
			Get
				Return mRests
			End Get
			Set
				mRests = Value
			End Set
		End Property

		Public Property Rest As Drawing.Icon
			Get
				Return mRest
			End Get
			Set
				mRest = Value
			End Set
		End Property

		''' <summary>
		''' This property is named Empty, so its ImageList key is "Empty"; it is an ordinary entry
		''' like the others, not a missing image.
		''' </summary>
		Public Property Empty As Drawing.Icon
			Get
				Return mEmpty
			End Get
			Set
				mEmpty = Value
			End Set
		End Property

		Public Property Lupe As Drawing.Icon
			Get
				Return mLupe
			End Get
			Set
				mLupe = Value
			End Set
		End Property

		Public Property SubProject As Drawing.Icon
			Get
				Return mSubProject
			End Get
			Set
				mSubProject = Value
			End Set
		End Property

		''' <summary>
		''' Renaming any of these properties also renames its ImageList key, which breaks callers
		''' that look images up by string.
		''' </summary>
		Public Property Timer As Drawing.Icon
			Get
				Return mTimer
			End Get
			Set
				mTimer = Value
			End Set
		End Property

		Public Property Time As Drawing.Icon
			Get
				Return mTime
			End Get
			Set
				mTime = Value
			End Set
		End Property

		Public Property TimeElement As Drawing.Icon
			Get
				Return mTimeElement
			End Get
			Set
				mTimeElement = Value
			End Set
		End Property

		''' <summary>
		''' Builds a fresh ImageList on each call from the current property values, so a caller gets
		''' a new list every time and later property changes do not touch lists already returned.
		''' </summary>
		Public Function TO_ImageList() As Windows.Forms.ImageList
			' ImageList scales every added image to ImageSize, so 16x16 resources go in as they
			' are and any larger replacement is shrunk; all entries share the 16-bit color depth.
			Dim L_Images As New Windows.Forms.ImageList With {.ImageSize = New Size(16, 16), .ColorDepth = Windows.Forms.ColorDepth.Depth16Bit}

			Dim lType As Type
			Dim lPInfo As PropertyInfo()
			' Me.GetType gives the runtime type, so a derived class that adds Bitmap or Icon
			' properties has those added to the list as well.
			lType = Me.GetType
			Dim eBmpType As Type = GetType(Drawing.Bitmap)
			Dim eIcoType As Type = GetType(Drawing.Icon)
			' GetProperties returns only public properties, and the framework does not promise any
			' particular order, so callers should fetch images by key rather than by index.
			lPInfo = lType.GetProperties

			' Properties of any other type are skipped, so adding a property of a different type
			' to this class does not affect the list.
			For Each itmPInfo In lPInfo
				Dim isDone As Boolean = False
				' The check is an exact type match, so a property declared as Image or another
				' base type would not be picked up even if it held a Bitmap.
				If (itmPInfo.PropertyType = eBmpType) = True Then
					isDone = True
					' The key is the property name and the image is read from the property getter,
					' so the Bitmap branch uses the Image overload of Add.
					L_Images.Images.Add(itmPInfo.Name, CType(itmPInfo.GetValue(Me), Drawing.Bitmap))
				ElseIf (itmPInfo.PropertyType = eIcoType) = True Then
					isDone = True
					' Icons go through the Icon overload of Add, which is why Icon-typed
					' properties are handled in a branch of their own instead of being cast to
					' Bitmap.
					L_Images.Images.Add(itmPInfo.Name, CType(itmPInfo.GetValue(Me), Drawing.Icon))
				End If
			Next
			' The returned list holds one entry per matching property; the caller owns it and is
			' responsible for disposing it.
			Return L_Images
		End Function
	End Class
End Namespace
