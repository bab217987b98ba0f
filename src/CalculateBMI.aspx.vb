Imports System.Math
Imports System.Data.OleDb
Imports System.DateTime
Imports System.Web.UI.WebControls
Imports System.Configuration

''' <summary>
''' Page that turns entered weight and height into a BMI, shows its category and saves each result
''' as a row.
''' </summary>
Public Class CalculateBMI
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Steps run in order: compute and show, insert the row, then set the chart image, so the chart
    ''' appears only if the insert succeeds.
    ''' </summary>
    Protected Sub btnCalculateBMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalculateBMI.Click

        'Create a Connection Object to Define the Connection and Location of the database 

        Dim cn As New OleDbConnection(ConfigurationManager.ConnectionStrings _
                    ("ConnectionString").ConnectionString)
        Using cn

            'Open the database connection 

            cn.Open()

            'Create a variable to store the value of the return value of the getBMI Function
            Dim myBMI As String = getBMI(txtWeight.Text, txtHeight.Text)

            'changes text of label to user's BMI
            lblBMI.Text = myBMI


            'Custome Labels which Displays the Result of the Calculated BMI Value.
            Select Case CDbl(myBMI)
                ' Cases are tested top down and the first match wins, so each bound only excludes what
                ' earlier cases took; a BMI of exactly 18.5 is Underweight and exactly 25 is Normal.
                Case Is <= 16.5
                    lblResult.Text = "Your BMI is " + myBMI + ", You are Severely Underweight!" +
                                               " <br/> Consult a Health Specialist and Increase your weight to achieve a Normal BMI!" +
                                               " <br/> Refer to the Chart Below for your Ideal BMI!"
                Case Is <= 18.5
                    lblResult.Text = "Your BMI is " + myBMI + ", You are Underweight!" +
                                " <br/> Consult a Health Specialist and Increase your weight to achieve a Normal BMI!" +
                                " <br/> Refer to the Chart Below for your Ideal BMI!"
                Case Is <= 25
                    lblResult.Text = "Your BMI is " + myBMI + ", You have a Normal BMI." + " <B>CONGRATULATIONS!</B>" +
                                " <br/> Exercise Regularly and Eat a Healthy Diet to Maintain your BMI!" +
                                " <br/> Refer to the Chart Below for your Ideal BMI!"
                Case Is <= 30
                    lblResult.Text = "Your BMI is " + myBMI + ", You are Overweight!" +
                                " <br/> Consult a Health Specialist and Decrease your weight to achieve a Normal BMI!" +
                                " <br/> Refer to the Chart Below for your Ideal BMI!"
                Case Is <= 35
                    lblResult.Text = "Your BMI is " + myBMI + ", You are Obese!" +
                                 " <br/> Consult a Health Specialist and Decrease your weight to achieve a Normal BMI!" +
                                 " <br/> Refer to the Chart Below for your Ideal BMI!"
                Case Is <= 40
                    lblResult.Text = "Your BMI is " + myBMI + ", You are Clinically Obese!" +
                                 " <br/> Consult a Health Specialist and Decrease your weight to achieve a Normal BMI!" +
                                 " <br/> Refer to the Chart Below for your Ideal BMI!"
                Case Is > 40
                    lblResult.Text = "Your BMI is " + myBMI + ", You are Dangerously Obese!" +
                                 " <br/> Consult a Health Specialist and Decrease your weight to achieve a Normal BMI!" +
                                 " <br/> Refer to the Chart Below for your Ideal BMI!"

            End Select

            'Creating Command Object, Defines the SQL Query Statement and type of CMD Command
            'The SQL Query is assigned to the firstQuery Variable
            Dim firstQuery As String =
               "insert into tblBMI (Height, Weight, BMI, bmiDate, UserName) values (@f1, @f2, @f3, @f4, @f5)"

            Dim cmdInsertBMI As New OleDbCommand(firstQuery, cn)
            cmdInsertBMI.CommandType = CommandType.Text

            ' OleDb binds parameters by position, not by name, so these calls must stay in the same
            ' order as the columns in the query.
            cmdInsertBMI.Parameters.AddWithValue("@f1", txtHeight.Text)
            cmdInsertBMI.Parameters.AddWithValue("@f2", txtWeight.Text)
            ' Stores the unrounded text that CStr produced, such as 22.8571428571429.
            cmdInsertBMI.Parameters.AddWithValue("@f3", lblBMI.Text)
            ' Today has no time of day, so results from the same date share one value.
            cmdInsertBMI.Parameters.AddWithValue("@f4", Date.Today)
            If User.Identity.IsAuthenticated Then
                cmdInsertBMI.Parameters.AddWithValue("@f5", User.Identity.Name)
            Else
                cmdInsertBMI.Parameters.AddWithValue("@f5", "Anonymous")
            End If

            ' Executes the database record insertion
            cmdInsertBMI.ExecuteNonQuery()
        End Using

        'Displays the ideal BMI table on result after button clicked and form submitted
        Image2.ImageUrl = "~/images/bmi_table.jpg"


    End Sub
    'function to get the BMI of the user
    Public Function getBMI(ByVal strWeight As String, ByVal strHeight As String) As String

        'Declare variables as double
        Dim decWeight, decHeight As Double

        'Formula: Weight in metric units divided by the square of their height
        'Formal Function definition.
        'BMI = weight ÷ height²

        Dim BMI_Change As Double

        ' Example: weight 70 and height 1.75 give 70 / 3.0625 = 22.857...; a height of 0 gives an
        ' infinite result rather than an error.
        decWeight = CDbl(strWeight)
        ' CDbl parses with the current culture and throws on empty or non-numeric text.
        decHeight = CDbl(strHeight)
        ' Calculates the BMI
        BMI_Change = (decWeight / Math.Pow(decHeight, 2))

        'Math.Pow(decHeight, 2)) = found on MSDN website. Applies math to square something.

        Return CStr(BMI_Change)
    End Function

End Class
