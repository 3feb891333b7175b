/*
 * Declares an empty class whose parameterless constructor does no work.
 */
namespace VALRAVAN.Classes.Tables.Extended
{
    class clsPayCheckTaxForEmployees
    {
        public clsPayCheckTaxForEmployees()
        {

        }
    }
}
