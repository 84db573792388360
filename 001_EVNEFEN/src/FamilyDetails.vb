Option Explicit On
Option Strict On

''' <summary>
''' A lightweight class that holds the guardian firstnamelast name, the guardian combined name, and the FamilyGuid property
''' </summary>
Public Class FamilyDetails

    ''' <summary>
    ''' Gets or sets the value of the FamilyGuid
    ''' </summary>
    ''' <value>The new value for the FamilyGuid</value>
    ''' <returns>A string representing the guid caught from the FamilyTable</returns>
    Public Property FamilyGuid As String

    ''' <summary>
    ''' Gets or sets the GuardianFirst name
    ''' </summary>
    ''' <value>The new value for the instance's GuardianFirstname</value>
    ''' <returns>A string representing the guardianfirstname in the FamilyTable</returns>
    Public Property GuardianFirstName As String

    ''' <summary>
    ''' Gets or sets The GuardianLastName
    ''' </summary>
    ''' <value>The new-Guardian-last-name</value>
    ''' <returns>The respective model's last Name</returns>
    Public Property GuardianLastName As String

    Private _guardianName As String

    ''' <summary>Gets the guardian name which is a concatenation of the first and last names.</summary>
    ''' <value>A Guardian's Combined name</value>
    Public ReadOnly Property GuardianName As String
        Get

            ' A name given through the two-argument Create takes precedence over the first and
            ' last names.
            If Not String.IsNullOrWhiteSpace(_guardianName) Then
                Return _guardianName
            End If

            ' Last name comes first. Trim drops the space when a part is missing, so both parts
            ' Nothing gives "".
            Return String _
                .Format("{0} {1}",
                        GuardianLastName,
                        GuardianFirstName) _
                .Trim()

        End Get
    End Property

    ''' <summary>
    ''' A factory function that creates a new instance of a FamilyDetail class which composes of FamilyGuid, GuardianFirstName, and GuardianLastName
    ''' </summary>
    ''' <param name="familyGuid">The family's guid</param>
    ''' <param name="guardianFirstName">The guardian's first name</param>
    ''' <param name="guardianLastName">The guardian's last name</param>
    ''' <returns>A new instance of a familyDetails object, which resulted from the initialization</returns>
    Public Shared Function Create(familyGuid As String, guardianFirstName As String, guardianLastName As String) As FamilyDetails

        ' This leaves the combined name unset, so GuardianName builds it from the two parts.
        Return New FamilyDetails() With {
            .FamilyGuid = familyGuid,
            .GuardianFirstName = guardianFirstName,
            .GuardianLastName = guardianLastName
        }
    End Function

    ''' <summary>
    ''' A factory function that creates a new instance of a FamilyDetail class which composes of FamilyGuid, guardianName
    ''' </summary>
    ''' <param name="familyGuid">The guid of the family</param>
    ''' <param name="guardianName">The guardian's full name</param>
    ''' <returns>A new instance of a FamilyDetail</returns>
    Public Shared Function Create(familyGuid As String, guardianName As String) As FamilyDetails
        ' The combined name is set straight into the private field, which is allowed here because
        ' the initializer runs inside the class. The first and last names stay Nothing.
        Return New FamilyDetails With {
            .FamilyGuid = familyGuid,
            ._guardianName = guardianName
        }
    End Function
End Class
