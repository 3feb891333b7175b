/*
 * Declares an empty internal validation class for work management.
 */
namespace GalneRen.WorkManagement.Validate
{
    class clsValidate
    {
    }
}
