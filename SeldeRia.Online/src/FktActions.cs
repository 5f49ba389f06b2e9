/*
 * Tells whether an action is a CutOpti action by walking its type hierarchy.
 */
using SeldeRia.Base;

namespace SeldeRia
{
    public class FktActions
    {

        #region Konstruktor
        /// <summary>
        /// Konstruktor - kein Parameter
        /// </summary>
        public FktActions()
        { }

        #endregion


        public static bool IsCutOptiAction(ActionBase Action)
        {
            // Checks the runtime type and then every base type by a substring of the simple type
            // name, so subclasses at any depth match; a null Action throws on GetType.
            for (System.Type TypeAction = Action.GetType(); TypeAction != null; TypeAction = TypeAction.BaseType)
            {
                if (TypeAction.Name.Contains("CutOptiActionBase"))
                {
                    return true;
                }
            }
            return false;
        }

    }
}
