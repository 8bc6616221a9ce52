/*
 * Contract for forms that report unsaved edits through HasChanges.
 */
namespace IxtaVik
{
    interface IAppForm
    {
        bool HasChanges();
    }
}
