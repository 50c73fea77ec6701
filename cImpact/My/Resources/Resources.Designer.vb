Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("cImpact.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
    End Module

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Resource1

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("cImpact.Resource1", GetType(Resource1).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Degree() As String
            Get
                Return ResourceManager.GetString("Degree", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GolfBall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GolfBall", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property GolfBallRV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GolfBallRV", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ImpactDriverClosed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImpactDriverClosed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ImpactDriverOpen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImpactDriverOpen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ImpactDriverSquare() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImpactDriverSquare", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ImpactIronClosed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImpactIronClosed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ImpactIronOpen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImpactIronOpen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ImpactIronSquare() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImpactIronSquare", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ImpactScreenBlank() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImpactScreenBlank", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ResourceJPN

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("cImpact.ResourceJPN", GetType(ResourceJPN).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Altitude() As String
            Get
                Return ResourceManager.GetString("Altitude", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AltitudeEnglish() As String
            Get
                Return ResourceManager.GetString("AltitudeEnglish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AltitudeMetric() As String
            Get
                Return ResourceManager.GetString("AltitudeMetric", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Analysis_Terminated() As String
            Get
                Return ResourceManager.GetString("Analysis_Terminated", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BarometerEnglish() As String
            Get
                Return ResourceManager.GetString("BarometerEnglish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BarometerMetric() As String
            Get
                Return ResourceManager.GetString("BarometerMetric", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Carry() As String
            Get
                Return ResourceManager.GetString("Carry", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Center() As String
            Get
                Return ResourceManager.GetString("Center", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClubFaceClosed() As String
            Get
                Return ResourceManager.GetString("ClubFaceClosed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClubFaceOpen() As String
            Get
                Return ResourceManager.GetString("ClubFaceOpen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClubFaceSquare() As String
            Get
                Return ResourceManager.GetString("ClubFaceSquare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property down() As String
            Get
                Return ResourceManager.GetString("down", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property downrange() As String
            Get
                Return ResourceManager.GetString("downrange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FPS() As String
            Get
                Return ResourceManager.GetString("FPS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InSideToOut() As String
            Get
                Return ResourceManager.GetString("InSideToOut", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InSideToOut2() As String
            Get
                Return ResourceManager.GetString("InSideToOut2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KPH() As String
            Get
                Return ResourceManager.GetString("KPH", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LanguageChangeMsg() As String
            Get
                Return ResourceManager.GetString("LanguageChangeMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lCustName1() As String
            Get
                Return ResourceManager.GetString("lCustName1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lCustName2() As String
            Get
                Return ResourceManager.GetString("lCustName2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property left() As String
            Get
                Return ResourceManager.GetString("left", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LeftHanded() As String
            Get
                Return ResourceManager.GetString("LeftHanded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lItem1() As String
            Get
                Return ResourceManager.GetString("lItem1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lItem2() As String
            Get
                Return ResourceManager.GetString("lItem2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lPracticeInfo() As String
            Get
                Return ResourceManager.GetString("lPracticeInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lskill1() As String
            Get
                Return ResourceManager.GetString("lskill1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lSkill2() As String
            Get
                Return ResourceManager.GetString("lSkill2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MPH() As String
            Get
                Return ResourceManager.GetString("MPH", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MPS() As String
            Get
                Return ResourceManager.GetString("MPS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoMatch() As String
            Get
                Return ResourceManager.GetString("NoMatch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OutSideToIn() As String
            Get
                Return ResourceManager.GetString("OutSideToIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OutSideToIn2() As String
            Get
                Return ResourceManager.GetString("OutSideToIn2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PracticeRange() As String
            Get
                Return ResourceManager.GetString("PracticeRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pull() As String
            Get
                Return ResourceManager.GetString("Pull", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Push() As String
            Get
                Return ResourceManager.GetString("Push", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property right() As String
            Get
                Return ResourceManager.GetString("right", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RightHanded() As String
            Get
                Return ResourceManager.GetString("RightHanded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Roll() As String
            Get
                Return ResourceManager.GetString("Roll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Straight() As String
            Get
                Return ResourceManager.GetString("Straight", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Student() As String
            Get
                Return ResourceManager.GetString("Student", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TempetureEnglish() As String
            Get
                Return ResourceManager.GetString("TempetureEnglish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TempetureMetric() As String
            Get
                Return ResourceManager.GetString("TempetureMetric", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Total() As String
            Get
                Return ResourceManager.GetString("Total", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property up() As String
            Get
                Return ResourceManager.GetString("up", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VectorPro_Connected() As String
            Get
                Return ResourceManager.GetString("VectorPro_Connected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VectorPro_NotConnected() As String
            Get
                Return ResourceManager.GetString("VectorPro_NotConnected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WindSpeedEnglish() As String
            Get
                Return ResourceManager.GetString("WindSpeedEnglish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WindSpeedMetric() As String
            Get
                Return ResourceManager.GetString("WindSpeedMetric", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property yards() As String
            Get
                Return ResourceManager.GetString("yards", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
