/*
 * Turns an exception into a message box for the user, choosing the text and icon by exception
 * kind. Application, system and fatal Evrolor exceptions take their message from the exception's
 * data, translated through SuiteI18N.Res, and fatal ones then ask via Ende whether to shut the
 * application down. All other exceptions open the ExceptionReporter dialog. If that dialog itself
 * fails, the message is logged and the shutdown question is asked with the message appended.
 */
using System;
using System.Reflection;
using log4net;
using EvroLor.Common.Core;
using ExceptionReporting;
using Evrolor.Suite.Core.Services;
using EvrolorException = Evrolor.Zeiterfassung.Data.Exceptions.EvrolorException;

namespace QuavaTor.Exceptions
{
    public class ExceptionHandler
    {
        /// <summary>
        /// Logger named after this class, shared by every call to Handle.
        /// </summary>
        private static readonly ILog Log = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        #region "METHODEN"

        /// <summary>
        ///     Zeigt im Dialog die entsprechende Fehlermeldung an. 
        /// Parameterübergabe über Properties, 
        /// zusätzlich Einstellung welche Fehler hart sind bzw. die notfalls mit dem Beenden der Applikation 
        /// enden.
        /// </summary>
        public static void Handle(Exception ex, string kontext)
            {
            // Only the stack trace is logged, and before any dialog, so it is recorded even if
            // showing a message later throws.
            Log.Error(ex.StackTrace);
            // Caption for every box in Handle. Res returns null on a failed lookup and string
            // concatenation treats null as empty, so a missing entry leaves ": " plus the other
            // text rather than throwing.
            string applicationName = SuiteI18N.Res(GlobalConstants.RES_WERT_APPLICATION) + ": " + SuiteI18N.Res("WertFehler");



            // The three Evrolor kinds share one lookup order: ERROR_KEY with up to three
            // parameters, else ERROR_ORG_MSG, else a fallback. Parameters are read in sequence, so
            // PARAM_2 is ignored without PARAM_1, and PARAM_3 without PARAM_2. Application errors
            // use the Exclamation icon, the others Hand.
            if (ex is Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException)
                {
                    object o;
                    // The cast to EvrolorException relies on the kind checked above deriving from
                    // it, otherwise it throws InvalidCastException; TryGetValue leaves o null when
                    // the key is absent.
                    if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_KEY, out o))
                    {
                        object o1;
                        // PARAM_1 is looked up only after ERROR_KEY was found; its value may be
                        // any object and is formatted through String.Format like the others.
                        if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_1, out o1))
                        {
                            object o2;
                            if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_2, out o2))
                            {
                                object o3;
                                if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_3, out o3))
                                {
                                    // The key is translated first, and if Res returns null the key
                                    // itself becomes the format string. E.g. template "{0} of {1}
                                    // rows, {2} failed" with parameters 3, 10 and 1 shows "3 of 10
                                    // rows, 1 failed"; a template using {3} throws FormatException
                                    // out of Handle.
                                    System.Windows.MessageBox.Show(String.Format(SuiteI18N.Res((string)o) ?? (string)o, o1, o2, o3),
                                        applicationName, System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Exclamation);
                                }
                                else
                                {
                                    // With two parameters, a template referring to {2} throws
                                    // FormatException, since only indexes 0 and 1 are filled.
                                    System.Windows.MessageBox.Show(String.Format(SuiteI18N.Res((string)o) ?? (string)o, o1, o2),
                                        applicationName, System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Exclamation);
                                }
                            }
                            else
                            {
                                System.Windows.MessageBox.Show(String.Format(SuiteI18N.Res((string)o) ?? (string)o, o1), applicationName,
                                    System.Windows.MessageBoxButton.OK,
                                    System.Windows.MessageBoxImage.Exclamation);
                            }

                        }
                        else
                        {
                            // Without PARAM_1 both format arguments are line breaks, so a template
                            // may use {0} and {1} to split lines, e.g. "Saved.{0}{1}Please
                            // restart." shows a blank line between the two sentences.
                            System.Windows.MessageBox.Show(
                                        String.Format(SuiteI18N.Res((string) o) ?? (string) o, Environment.NewLine,
                                            Environment.NewLine), applicationName,
                                        System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Exclamation);
                        }
                    }
                    else if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_ORG_MSG, out o))
                    {
                        // Without ERROR_KEY the stored original message is shown as is, without
                        // translation or formatting, so braces in it need no escaping.
                        System.Windows.MessageBox.Show((string) o, applicationName, System.Windows.MessageBoxButton.OK,
                                System.Windows.MessageBoxImage.Exclamation);
                    }
                    else
                    {
                        // Fixed bilingual text, independent of the resource file, so it still
                        // appears when every lookup fails.
                        System.Windows.MessageBox.Show(@"Unbekannter Applikationsfehler / Unknow application error", applicationName,
                                System.Windows.MessageBoxButton.OK,
                                System.Windows.MessageBoxImage.Exclamation);
                    }
                    
                }
                else if (ex is Evrolor.Zeiterfassung.Data.Exceptions.SystemException)
                {
                    
                    object o;
                    if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_KEY, out o))
                    {
                        object o1;
                        if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_1, out o1))
                        {
                            object o2;
                            if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_2, out o2))
                            {
                                object o3;
                                if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_3, out o3))
                                {
                                    System.Windows.MessageBox.Show(String.Format(SuiteI18N.Res((string)o) ?? (string)o, o1, o2, o3), applicationName,System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                                }
                                else
                                {
                                    // The explicit object array is expanded by the params
                                    // overload, the same as passing o1 and o2 separately.
                                    System.Windows.MessageBox.Show(String.Format(SuiteI18N.Res((string)o) ?? (string)o, new object[] { o1, o2 }), applicationName,System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                                }
                            }
                            else
                            {
                                // The cast to object changes nothing, as o1 already is an object;
                                // only {0} is filled, so a template with {1} throws
                                // FormatException.
                                System.Windows.MessageBox.Show(String.Format(SuiteI18N.Res((string)o) ?? (string)o, (object)o1), applicationName,System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                            }

                        }
                        else
                        {
                            System.Windows.MessageBox.Show(
                                        String.Format(SuiteI18N.Res((string) o) ?? (string) o, Environment.NewLine,
                                            Environment.NewLine), applicationName,System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                        }
                    }
                    else if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_ORG_MSG, out o))
                    {
                        // Same untranslated original message as for application errors, but with
                        // the Hand icon.
                        System.Windows.MessageBox.Show((string)o, applicationName,System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                    }
                    else
                    {
                        // Unlike application errors, a system error with neither key nor original
                        // message opens the ExceptionReporter dialog instead of a fixed text.
                        var reporter = new ExceptionReporter();
                        reporter.Show(ex);
                    }
                }
                else if (ex is Evrolor.Zeiterfassung.Data.Exceptions.FatalException)
                {
                    object o;
                    if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_KEY, out o))
                    {
                        object o1;
                        if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_1, out o1))
                        {
                            object o2;
                            if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_2, out o2))
                            {
                                object o3;
                                if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_PARAM_3, out o3))
                                {
                                    System.Windows.MessageBox.Show(
                                        String.Format(SuiteI18N.Res((string) o) ?? (string) o, o1, o2,
                                            o3), applicationName, System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                                }
                                else
                                {
                                    System.Windows.MessageBox.Show(
                                        String.Format(SuiteI18N.Res((string)o) ?? (string)o, new[] { o1, o2 }),
                                        applicationName, System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                                }
                            }
                            else
                            {
                                System.Windows.MessageBox.Show(String.Format(SuiteI18N.Res((string)o) ?? (string)o, (object)o1),
                                    applicationName, System.Windows.MessageBoxButton.OK,
                                    System.Windows.MessageBoxImage.Hand);
                            }

                        }
                        else
                        {
                            System.Windows.MessageBox.Show(
                                        String.Format(SuiteI18N.Res((string) o) ?? (string) o, Environment.NewLine,
                                            Environment.NewLine), applicationName, System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                        }
                    }
                    else if (((EvrolorException)ex).ExceptionData.TryGetValue(GlobalConstants.ERROR_ORG_MSG, out o))
                    {
                        System.Windows.MessageBox.Show((string)o, applicationName, System.Windows.MessageBoxButton.OK,
                                        System.Windows.MessageBoxImage.Hand);
                    }
                    else
                    {
                        var reporter = new ExceptionReporter();
                        reporter.Show(ex);
                    }
                    // Runs after whichever message above was shown, so the user reads the detail
                    // before being asked whether to shut down.
                    Ende();
                }
                else
                {
                    // Any exception that is not one of the three Evrolor kinds goes to the report
                    // dialog.
                    try
                    {
                        // If creating or showing the report dialog throws, the catch logs the
                        // original exception's message with its details and offers shutdown.
                        ExceptionReporter reporter = new ExceptionReporter();
                        reporter.Show(ex);
                    }
                    catch (Exception)
                    {
                        Log.Error(ex.Message, ex);
                        // The text appended is the original exception's message, not that of the
                        // reporter's failure.
                        Ende(ex.Message);
                    }
                }

        }
        
        /// <summary>
        /// Asks whether to quit after an error. The caption is the AssemblyTitleAttribute of the
        /// assembly containing this class, not the translated caption Handle uses; without that
        /// attribute GetCustomAttribute returns null and reading Title throws
        /// NullReferenceException.
        /// </summary>
        private static void Ende()
        {
            string applicationName = ((AssemblyTitleAttribute)
                Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly(), typeof(AssemblyTitleAttribute))).Title;
            System.Windows.MessageBoxResult result = System.Windows.MessageBox.Show(SuiteI18N.Res("MsgShutDownAfterError"), applicationName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Hand);
            // Yes ends the application through Application.Current.Shutdown; No returns to the
            // caller and the application keeps running.
            if (result == System.Windows.MessageBoxResult.Yes)
            {
                System.Windows.Application.Current.Shutdown();
            }
        }


        /// <summary>
        /// Same question as Ende(), but the prompt is followed by two line breaks and then the
        /// given message, so the user sees which error caused it.
        /// </summary>
        private static void Ende(string msg)
            {
            string applicationName = ((AssemblyTitleAttribute)
                Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly(), typeof(AssemblyTitleAttribute))).Title; 
            System.Windows.MessageBoxResult result = System.Windows.MessageBox.Show(SuiteI18N.Res("MsgShutDownAfterError") + Environment.NewLine + Environment.NewLine + msg, applicationName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Hand);
            if (result == System.Windows.MessageBoxResult.Yes)
                {
                System.Windows.Application.Current.Shutdown();
                }
            }

        #endregion
    }
}
