/*
 * Gives every plugin a shared lifecycle: when the host calls Run through the plugin interface, the
 * static Starting event fires, the subclass's own Run executes, and then the static Started event
 * fires. Subclasses supply Run, Name and Description. The host can hand the plugin its main form
 * through MainForm. Both events live in static fields, so one set of handlers serves every plugin
 * instance. Handlers are added and removed with a lock-free compare-and-swap loop.
 */
using System;
using System.Threading;

namespace CutOpti2dPluginBase
{
    public abstract class PluginBase : DorraLor.Plugin.Interfaces.IPlugin
    {
        #region Events
        /// <summary>
        /// Static, so a handler added once is raised for every subclass instance whose interface
        /// Run is called, with that instance as sender.
        /// </summary>
        private static EventHandler StartingEvent;
        #endregion

        #region Events
        private static EventHandler StartedEvent;
        #endregion

        /// <summary>
        /// Held as a plain object with no type check; the base class only stores what the host
        /// assigns.
        /// </summary>
        private object _MainForm;

        #region public void Run()
        /// <summary>
        /// Explicit interface implementation: only calls made through the interface raise the
        /// events, while calling the public Run directly skips both.
        /// </summary>
        void DorraLor.Plugin.Interfaces.IPlugin.Run()
        {
            // Copying to a local means a concurrent remove between the null check and the call
            // cannot leave a null delegate to invoke.
            EventHandler startingHandler = StartingEvent;
            if (startingHandler != null)
                startingHandler(this, EventArgs.Empty);
            
            // If the subclass Run throws, the exception propagates and Started is never raised.
            this.Run();

            EventHandler startedHandler = StartedEvent;
            if (startedHandler != null)
                startedHandler(this, EventArgs.Empty);
        }
        #endregion

        #region public abstract void Run()
        public abstract void Run();
        #endregion

        #region public abstract string Name
        /// <summary>
        /// Name of the plugin
        /// </summary>
        public abstract string Name {get;}
        #endregion

        #region public abstract string Description
        /// <summary>
        /// Description that will be used to describe this plugin to the end user
        /// </summary>
        public abstract string Description
        {
            get;
        }
        #endregion

        #region public object MainForm
        public object MainForm
        {
            get
            {
                return this._MainForm;
            }
            set
            {
                this._MainForm = value;
            }
        }
        #endregion

        #region public static event EventHandler Starting
        /// <summary>
        /// Notification that CutOpti QMS is Starting
        /// </summary>
        public static event EventHandler Starting
        {
            add
            {
                EventHandler oldStartingEventHandler;
                EventHandler combinedStartingEventHandler;

                // Read the current list, build the combined list, and publish it only if the field
                // still holds what was read; otherwise another thread changed it, so recompute.
                // Delegates are immutable, which makes retrying safe.
                do
                {
                    oldStartingEventHandler = StartingEvent;
                    combinedStartingEventHandler = (EventHandler)Delegate.Combine(oldStartingEventHandler, value);
                }
                while (Interlocked.CompareExchange<EventHandler>(ref StartingEvent, combinedStartingEventHandler, oldStartingEventHandler) != oldStartingEventHandler);
            }
            remove
            {
                EventHandler oldStartingEventHandler;
                EventHandler combinedStartingEventHandler;

                do
                {
                    oldStartingEventHandler = StartingEvent;
                    // Removing a handler that was never added leaves the list unchanged, and
                    // removing the last one leaves null.
                    combinedStartingEventHandler = (EventHandler)Delegate.Remove(oldStartingEventHandler, value);
                }
                while (Interlocked.CompareExchange<EventHandler>(ref StartingEvent, combinedStartingEventHandler, oldStartingEventHandler) != oldStartingEventHandler);
            }
        }
        #endregion

        #region public static event EventHandler Started
        /// <summary>
        /// Notification that CutOpti QMS is Started
        /// </summary>
        public static event EventHandler Started
        {
            // Same compare-and-swap pattern as Starting, applied to the Started field.
            add
            {
                EventHandler oldStartedEventHandler;
                EventHandler combinedStartedEventHandler;

                do
                {
                    oldStartedEventHandler = StartedEvent;
                    combinedStartedEventHandler = (EventHandler)Delegate.Combine(oldStartedEventHandler, value);
                }
                while (Interlocked.CompareExchange<EventHandler>(ref StartedEvent, combinedStartedEventHandler, oldStartedEventHandler) != oldStartedEventHandler);
            }
            remove
            {
                EventHandler oldStartedEventHandler;
                EventHandler combinedStartedEventHandler;

                do
                {
                    oldStartedEventHandler = StartedEvent;
                    combinedStartedEventHandler = (EventHandler)Delegate.Remove(oldStartedEventHandler, value);
                }
                while (Interlocked.CompareExchange<EventHandler>(ref StartedEvent, combinedStartedEventHandler, oldStartedEventHandler) != oldStartedEventHandler);
            }
        }
        #endregion
    }
}
