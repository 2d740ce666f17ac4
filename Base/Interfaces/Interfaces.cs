/*
 * Declares contracts for named, described items: settings that hold a boolean, an integer with a
 * minimum, maximum and step, a folder string, or a choice among boolean options, and programs that
 * can be launched.
 */
using System;

namespace Interfaces
{
    public interface IBooleanTweaker
    {
        string Name { get; }
        string Description { get; }
        bool Value { get; set; }
    }

    public interface IIntervalSelecter
    {
        string Name { get; }
        string Description { get; }
        int Value { get; set; }
        int MaxVal { get; }
        int MinVal { get; }
        int Step { get; }
    }

    /// <summary>
    /// A choice among Values; setting a choice's Value to true selects it.
    /// </summary>
    public interface ISelectTweaker
    {
        string Name { get; }
        string Description { get; }
        IBooleanTweaker[] Values { get; }
    }

    public interface IProgramsLauncher
    {
        string Name { get; }
        string Description { get; }
        void Launch();
    }

    /// <summary>
    /// This interface declares no members, so it can only mark a type.
    /// </summary>
    public interface IProgramsLauncherIcon
    {
    }

    public interface IFolderTweaker
    {
        string Name { get; }
        string Description { get; }
        string Value { get; set; }
    }

    /// <summary>
    /// IsOnVista is static, so one value is shared by every use of the attribute on any class.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class VistaOnlyAttribute : Attribute
    {
        public static bool IsOnVista { get; set; }
    }
}
