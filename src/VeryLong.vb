''' <summary>
''' Représente un entier de grande taille
''' </summary>
Public Class Verylong
    '*****************************************************************************
    'Constructeur : L'Initialisation 
    '*****************************************************************************
#Region "constructeur"
    Sub New()
        'Initialisation de valeur par une chaine vide
        valp = ""
    End Sub
#End Region

#Region "Membres privés"
    Private valp As String
#End Region

#Region "Propriétés"
    '*****************************************************************************
    'Propriété : Value (la valeur du long de type chaine de caractère)
    '*****************************************************************************
    Public Property Value() As String
        Get
            Return valp
        End Get

        Set(ByVal value As String)
            valp = value
        End Set
    End Property
#End Region

#Region "Méthodes"
    '*****************************************************************************
    'Methode : fillstr : Remplir la chaine avec des 0 au debut pour avoir deux strings de meme taille
    '*****************************************************************************
    Public Shared Sub Fillstr(ByRef x As String, ByRef y As String)
        ' Only the shorter string gets leading zeros, which keeps its value. Equal lengths leave
        ' both unchanged.
        Try
            Dim z As String = ""
            Dim i, j As Integer
            Dim tx, ty As ULong
            'Initialisation des tailles de teste (le nombre de caractéres de chaque chaine
            tx = x.Length : ty = y.Length
            'Tester si X est plus grande en taille que Y
            If ty > tx Then
                'Dans le cas ou Y est plus grande on remplit X par des "0" Son debut
                For i = 1 To CInt(ty - tx)
                    'Z = 0000
                    z = z + "0"
                Next
                'La fusion du zero avec X
                'X = 0000X
                x = z + x
            ElseIf tx > ty Then
                For j = 1 To CInt(tx - ty)
                    'Z = 0000
                    z = z + "0"
                Next
                'Y = 0000Y
                y = z + y
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '*****************************************************************************
    'Methode : strInv : Inverser une chaine de caratère
    '*****************************************************************************

    Public Shared Function StrInv(ByVal x As String) As String
        Dim longue As Long
        Dim i As Long
        Dim resultat As String
        resultat = ""
        longue = Len(x)
        For i = 0 To longue - 1
            'Modélisation du mot en commence par la dernier lettre
            resultat = resultat & Mid(x, longue - i, 1)
        Next i

        StrInv = resultat
    End Function
    '*****************************************************************************
    'Methode : mult10 : Multiplier par dix une chaine de carractere 
    '*****************************************************************************

    Public Shared Function mult10(ByVal x As String, ByVal n As Long) As String
        Dim res As String
        Dim i As Long
        res = ""
        For i = 1 To n
            'Ajouter un zero a chaque tour
            res = res & "0"
        Next i
        ' Appending n zeros multiplies by 10^n. When n is 0 or less, nothing is appended.
        mult10 = x & res
    End Function
    '*****************************************************************************
    'Methode : Opérateur+  (Opérateur 1ere catégorie)
    '*****************************************************************************
    Public Shared Operator +(v1 As Verylong, v2 As Verylong) As Verylong
        Dim s As Short = 0
        Dim unit As Integer = 0
        Dim longueur As Long
        Dim valS As String = ""
        Dim x, y As String
        'Creation d'un nouveau Verylong 
        Dim rst As New Verylong
        ' Local copies are padded so that v1 and v2 keep their values.
        x = v1.Value.ToString
        y = v2.Value.ToString

        'Appel a la methode de remplissage da la chaine par 
        Verylong.Fillstr(x, y)

        longueur = x.Length
        'Demarrage de la boucle For pour calculer 
        For i As Long = 0 To longueur - 1
            ' Digits are added from the right. longueur - i runs from longueur down to 1 because
            ' GetChar is 1-based. The carry never exceeds 1, since 9+9+1 = 19.
            unit = Val(GetChar(x, CInt(longueur - i))) + Val(GetChar(y, CInt(longueur - i))) + s
            'test si unit superieur a neuf
            If unit > 9 Then
                unit = unit - 10
                s = 1
            Else
                s = 0
            End If
            ' Digits are prepended, so valS is built most significant first.
            valS = unit & valS
        Next
        'Retenue finale
        If s <> 0 Then
            ' For "95" + "7", Fillstr gives "07", and the leftover carry makes "102".
            valS = s & valS
        End If
        'Affectation de la valeur 
        rst.Value = valS

        Return rst
    End Operator

    Public Shared Operator *(ByVal v1 As Verylong, ByVal v2 As Verylong) As Verylong
        Dim s As Short = 0
        Dim unit As Integer = 0
        Dim longueur1, longueur2 As Long
        'Creer un nouvel objet pour traiter 

        Dim res As New Verylong
        Dim valUnitPart1 As String
        Dim x, y As String
        'initialiser les pour de calculs 

        valUnitPart1 = "" : x = v1.Value.ToString : y = v2.Value.ToString
        'Nombre de caractère 
        longueur1 = x.Length : longueur2 = y.Length
        Dim tabPart As String()
        ReDim tabPart(longueur2 - 1)
        'traitement 
        ' First part : Multiplay Verylong 1 to character to and stock de resulte into array of string
        For j As Long = 0 To longueur2 - 1

            For i As Long = 0 To longueur1 - 1
                'calcule à chaque caratere
                'On deplace à chaque les dizaines et unites
                unit = Val(GetChar(x, CInt(longueur1 - i))) * Val(GetChar(y, CInt(j + 1))) + s

                'test si unit superieur a neuf
                If unit > 9 Then
                    ' One digit product plus carry reaches at most 9*9+8 = 89, so the carry can be
                    ' up to 8 and must be divided out rather than just reduced by 10.
                    s = Math.Truncate(unit / 10)
                    unit = unit - 10 * s
                Else
                    s = 0
                End If
                valUnitPart1 = unit & valUnitPart1

            Next
            'test de retenue
            If s <> 0 Then
                valUnitPart1 = s.ToString + valUnitPart1
            End If

            'stocker le resultat de le premire elements dans un tableau

            tabPart(j) = Verylong.mult10(valUnitPart1, longueur2 - j - 1)
            ' Reset the row and its carry so the next digit of y starts clean.
            valUnitPart1 = ""
            s = 0
        Next


        ' Stock each item of array into instance of Verylong  
        Dim tab(longueur2 - 1) As Verylong
        For i As Long = 0 To longueur2 - 1
            tab(i) = New Verylong
            tab(i).Value = tabPart(i)
            ' res starts with an empty Value, which Fillstr pads to all zeros, so the first
            ' addition returns the first row unchanged.
            res = res + tab(i)

        Next
        Return res
    End Operator

#End Region

    Public Shared Operator +(x As Verylong, y As Double) As Verylong
        If y < 0 OrElse y <> Math.Floor(y) Then Throw New ArgumentOutOfRangeException(NameOf(y), y, "A Verylong holds only non-negative whole numbers.")

        Dim z As New Verylong()
        ' Written out in full digits: CStr keeps only 15 digits and gives an exponent from 1E15 on.
        z.Value = New System.Numerics.BigInteger(y).ToString()

        ' The operands are swapped, which the sum does not depend on.
        Return z + x
    End Operator

    Public Shared Operator *(x As Verylong, y As Double) As Verylong
        If y < 0 OrElse y <> Math.Floor(y) Then Throw New ArgumentOutOfRangeException(NameOf(y), y, "A Verylong holds only non-negative whole numbers.")
        Dim z As New Verylong()
        ' Written out in full digits: CStr keeps only 15 digits and gives an exponent from 1E15 on.
        z.Value = New System.Numerics.BigInteger(y).ToString()

        Return z * x
    End Operator

End Class
