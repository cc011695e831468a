Public Class frmPeriodicTable1

    Private Const Elements As String =
        "H Hydrogen,He Helium,Li Lithium,Be Beryllium,B Boron,C Carbon,N Nitrogen,O Oxygen,F Fluorine,Ne Neon," &
        "Na Sodium,Mg Magnesium,Al Aluminium,Si Silicon,P Phosphorus,S Sulfur,Cl Chlorine,Ar Argon,K Potassium,Ca Calcium," &
        "Sc Scandium,Ti Titanium,V Vanadium,Cr Chromium,Mn Manganese,Fe Iron,Co Cobalt,Ni Nickel,Cu Copper,Zn Zinc," &
        "Ga Gallium,Ge Germanium,As Arsenic,Se Selenium,Br Bromine,Kr Krypton,Rb Rubidium,Sr Strontium,Y Yttrium,Zr Zirconium," &
        "Nb Niobium,Mo Molybdenum,Tc Technetium,Ru Ruthenium,Rh Rhodium,Pd Palladium,Ag Silver,Cd Cadmium,In Indium,Sn Tin," &
        "Sb Antimony,Te Tellurium,I Iodine,Xe Xenon,Cs Caesium,Ba Barium,La Lanthanum,Ce Cerium,Pr Praseodymium,Nd Neodymium," &
        "Pm Promethium,Sm Samarium,Eu Europium,Gd Gadolinium,Tb Terbium,Dy Dysprosium,Ho Holmium,Er Erbium,Tm Thulium,Yb Ytterbium," &
        "Lu Lutetium,Hf Hafnium,Ta Tantalum,W Tungsten,Re Rhenium,Os Osmium,Ir Iridium,Pt Platinum,Au Gold,Hg Mercury," &
        "Tl Thallium,Pb Lead,Bi Bismuth,Po Polonium,At Astatine,Rn Radon,Fr Francium,Ra Radium,Ac Actinium,Th Thorium," &
        "Pa Protactinium,U Uranium,Np Neptunium,Pu Plutonium,Am Americium,Cm Curium,Bk Berkelium,Cf Californium,Es Einsteinium,Fm Fermium," &
        "Md Mendelevium,No Nobelium,Lr Lawrencium,Rf Rutherfordium,Db Dubnium,Sg Seaborgium,Bh Bohrium,Hs Hassium,Mt Meitnerium,Ds Darmstadtium," &
        "Rg Roentgenium,Cn Copernicium,Nh Nihonium,Fl Flerovium,Mc Moscovium,Lv Livermorium,Ts Tennessine,Og Oganesson"

    Private Sub frmPeriodicTable1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Items() As String = Elements.Split(","c)
        For Z As Integer = 1 To Items.Length
            Dim Row As Integer, Col As Integer
            ' Lanthanides (57-71) and actinides (89-103) go in rows 9 and 10 below the main table.
            Select Case Z
                Case 1 : Row = 1 : Col = 1
                Case 2 : Row = 1 : Col = 18
                Case 3 To 4 : Row = 2 : Col = Z - 2
                Case 5 To 10 : Row = 2 : Col = Z + 8
                Case 11 To 12 : Row = 3 : Col = Z - 10
                Case 13 To 18 : Row = 3 : Col = Z
                Case 19 To 36 : Row = 4 : Col = Z - 18
                Case 37 To 54 : Row = 5 : Col = Z - 36
                Case 55 To 56 : Row = 6 : Col = Z - 54
                Case 57 To 71 : Row = 9 : Col = Z - 54
                Case 72 To 86 : Row = 6 : Col = Z - 68
                Case 87 To 88 : Row = 7 : Col = Z - 86
                Case 89 To 103 : Row = 10 : Col = Z - 86
                Case Else : Row = 7 : Col = Z - 100
            End Select
            Dim Cell As New Label
            Cell.BorderStyle = BorderStyle.FixedSingle
            Cell.TextAlign = ContentAlignment.MiddleCenter
            Cell.Font = New Font("Arial", 7)
            Cell.SetBounds(10 + (Col - 1) * 76, 10 + (Row - 1) * 52, 74, 50)
            Cell.Text = Z & vbCrLf & fParse(Items(Z - 1), 1, " ") & vbCrLf & fParse(Items(Z - 1), 2, " ")
            Me.Controls.Add(Cell)
        Next
    End Sub

End Class
